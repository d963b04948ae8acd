' Stand-in for the maker's form frmUpdater (LibSpacejockWin), which can't be had: checks the
' update server for a newer version, shows its release notes and downloads its installer.
' Called members only.
Imports LibSpacejockWin.Globals

Namespace LibSpacejockWin

    Public Class frmUpdater
        Public Event Status(ByVal Message As String)
        Public Event NewVersionAvailable(ByVal VersionString As String)
        Public Event InstallFile(ByVal SaveToFolder As String, ByVal UpdateFilename As String)
        Public Event Finished()

        Private mvarSettingsFile As String
        Private mvarSaveAtOnce As Boolean
        Private mvarUpdateLink As String = ""
        Private mvarUpdateFilename As String = ""
        Private mvarSaveToFolder As String = ""

        ''' <summary>
        ''' The settings live in the shared settings; with SaveAtOnce the file is written as soon as they change.
        ''' </summary>
        Public Sub New(ByVal SettingsFile As String, ByVal SaveAtOnce As Boolean)
            InitializeComponent()
            mvarSettingsFile = SettingsFile
            mvarSaveAtOnce = SaveAtOnce
        End Sub

        ''' <summary>
        ''' True when the settings turn the automatic check off.
        ''' </summary>
        Public ReadOnly Property NoAutoCheck As Boolean
            Get
                Return cSettings.sGet("NoAutoCheck", False)
            End Get
        End Property

        ''' <summary>
        ''' True when no check was made yet today; remembers today.
        ''' </summary>
        Public Function DoCheckNow() As Boolean
            Dim strToday As String = Format(Today, "yyyy-MM-dd")
            If cSettings.sGet("LastUpdateCheck", "") = strToday Then
                Return False
            End If
            cSettings.sSet("LastUpdateCheck", strToday)
            If mvarSaveAtOnce Then
                cSettings.SaveSettings(mvarSettingsFile)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Compares the served version with CurrentVersion; a newer one is announced and, unless
        ''' SuppressForm, shown with its release notes. Every failure becomes a Status message.
        ''' </summary>
        Public Sub CheckForUpdate(ByVal SuppressForm As Boolean, ByVal VersionLink As String, ByVal DetailsLink As String, ByVal UpdateFilename As String, ByVal SaveToFolder As String, ByVal CurrentVersion As String, ByVal ProductName As String)
            Try
                If VersionLink = "" Then
                    RaiseEvent Status("No update server is set (UPDATE_BASE_URL).")
                    Exit Sub
                End If
                Dim strServed As String
                Using wc As New Net.WebClient
                    strServed = wc.DownloadString(VersionLink).Trim
                    If New Version(strServed) <= New Version(CurrentVersion) Then
                        RaiseEvent Status(ProductName & " " & CurrentVersion & " is up to date.")
                        Exit Sub
                    End If
                    RaiseEvent NewVersionAvailable(strServed)
                    If SuppressForm Then
                        Exit Sub
                    End If
                    mvarUpdateLink = VersionLink.Substring(0, VersionLink.LastIndexOf("/"c) + 1) & UpdateFilename
                    mvarUpdateFilename = UpdateFilename
                    mvarSaveToFolder = SaveToFolder
                    lblVersion.Text = ProductName & " " & strServed & " is available. You have " & CurrentVersion & "."
                    txtDetails.Text = wc.DownloadString(DetailsLink)
                End Using
                Me.Show()
            Catch ex As Exception
                RaiseEvent Status("Unable to check for updates: " & ex.Message)
            Finally
                RaiseEvent Finished()
            End Try
        End Sub

        ''' <summary>
        ''' Fetches the installer into the save folder and hands it on to be run.
        ''' </summary>
        Private Sub cmdDownload_Click(sender As Object, e As EventArgs) Handles cmdDownload.Click
            Try
                Using wc As New Net.WebClient
                    wc.DownloadFile(mvarUpdateLink, IO.Path.Combine(mvarSaveToFolder, mvarUpdateFilename))
                End Using
                RaiseEvent Status("Downloaded " & mvarUpdateFilename & ". It runs when you quit.")
                RaiseEvent InstallFile(mvarSaveToFolder, mvarUpdateFilename)
                Me.Hide()
            Catch ex As Exception
                RaiseEvent Status("Unable to download the update: " & ex.Message)
            End Try
        End Sub

        Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
            Me.Hide()
        End Sub

        ''' <summary>
        ''' Hides instead of closing, so a later check can show the window again.
        ''' </summary>
        Private Sub frmUpdater_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Me.Hide()
            End If
        End Sub
    End Class

End Namespace
