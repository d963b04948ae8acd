' Shows a font-name and font-size picker whose values are stored under two setting keys supplied
' by the caller. On Load it fills the size list with even sizes, fills the font list with
' installed family names, then shows the stored values or defaults. OK writes both combo texts
' back to settings before hiding with an OK result, while Cancel hides without saving.
Option Strict On
Option Explicit On

Imports LibSpacejockWin.Globals

Friend Class frmPickFont
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting key for the font name, read on Load and written on OK.
    ''' </summary>
    Private mvarFontNameSettingTitle As String = ""
    Private mvarFontSizeSettingTitle As String = ""

    Public Sub New(ByVal FontNameSettingTitle As String, ByVal FontSizeSettingTitle As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The keys are stored before the form is shown, so Load finds them already set.
        mvarFontNameSettingTitle = FontNameSettingTitle
        mvarFontSizeSettingTitle = FontSizeSettingTitle
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Nothing is saved on this path, so the stored font stays as it was.
        Me.Hide()

        cDelay.DoEvents()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        SaveCurrentFont()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
        cDelay.DoEvents()
    End Sub

    Private Sub frmPickFont_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim intSize As Integer

        Try
            cmbFontSize.Items.Clear()
            ' Steps of 2 from 8 to 48 give 21 sizes: 8, 10, 12 and so on up to 48.
            For intSize = 8 To 48 Step 2
                cmbFontSize.Items.Add(intSize)
            Next
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try

        ' Each fill step has its own Try, so a failure here is logged and the stored values are
        ' still shown.
        Try
            cmbFont.Items.Clear()
            Dim family As FontFamily
            For Each family In FontFamily.Families

                cmbFont.Items.Add(family.Name)

            Next
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try

        Try
            ' Text is set rather than a selected item, so a stored size not in the list, such as
            ' 11, still shows; a missing key gives 12.
            cmbFontSize.Text = cSettings.sGet(mvarFontSizeSettingTitle, "12")
            cmbFont.Text = cSettings.sGet(mvarFontNameSettingTitle, "Segoe UI")
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try

    End Sub

    Private Sub SaveCurrentFont()
        ' The combo texts are saved as they stand, so a typed size outside the list is kept as
        ' typed.
        cSettings.sSet(mvarFontSizeSettingTitle, cmbFontSize.Text)
        cSettings.sSet(mvarFontNameSettingTitle, cmbFont.Text)
    End Sub
End Class
