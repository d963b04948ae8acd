<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts frmMain as the program does, each time in a data folder of its own, reaches its private
''' parts, and answers the modal dialogs that it opens.
''' </summary>
Module Harness
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' A new data folder (under XDG_DATA_HOME), the command line given, then frmMain shown as the start shows it.
    ''' </summary>
    Public Function StartMain(ParamArray Args() As String) As frmMain
        Return StartIn(NewFolder(), Args)
    End Function

    ''' <summary>
    ''' frmMain started again with the user data of an earlier start.
    ''' </summary>
    Public Function StartIn(ByVal DataHome As String, ParamArray Args() As String) As frmMain
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", DataHome)
        Dim app As Object = GetType(frmMain).Assembly.GetType("yEdit2.My.MyProject").GetProperty("Application", Flags).GetValue(Nothing)
        app.GetType().GetProperty("InternalCommandLine", Flags).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(Args))
        Run(app, "OnCreateMainForm")
        Dim f As frmMain = CType(app.GetType().GetProperty("MainForm", Flags).GetValue(app), frmMain)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function NewFolder() As String
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "yEdit2Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Public Function Run(ByVal obj As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return obj.GetType().GetMethod(Name, Flags).Invoke(obj, Args)
    End Function

    ''' <summary>
    ''' A private field, or a WithEvents one, which VB keeps as a property.
    ''' </summary>
    Public Function Field(ByVal obj As Object, ByVal Name As String) As Object
        Dim fld As FieldInfo = obj.GetType().GetField(Name, Flags)
        Return If(fld Is Nothing, obj.GetType().GetProperty(Name, Flags).GetValue(obj), fld.GetValue(obj))
    End Function

    Public Sub SetField(ByVal obj As Object, ByVal Name As String, ByVal Value As Object)
        obj.GetType().GetField(Name, Flags).SetValue(obj, Value)
    End Sub

    ''' <summary>
    ''' Runs Action while every modal dialog that opens is handed to Answer.
    ''' </summary>
    Public Sub WithDialogs(ByVal Answer As Action(Of Form), ByVal Action As Action)
        Dim lstDialogs As New HashSet(Of Form)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                                         If frm.Modal AndAlso frm.Visible AndAlso lstDialogs.Add(frm) Then
                                             Answer(frm)
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            Action()
        End Using
        For Each frm As Form In lstDialogs
            frm.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Disposes frmMain with the windows it keeps, since Mono can't finalize a form that was left.
    ''' </summary>
    Public Sub Finish(ByVal f As frmMain)
        CType(Field(f, "Find"), Form).Dispose()
        CType(Field(f, "Updater"), Form)?.Dispose()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The text of a message box; "" for other forms.
    ''' </summary>
    Public Function MessageOf(ByVal frm As Form) As String
        Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", Flags)
        Return If(fld Is Nothing, "", CStr(fld.GetValue(frm)))
    End Function

    ''' <summary>
    ''' Clicks the dialog's button with this caption.
    ''' </summary>
    Public Sub Click(ByVal frm As Form, ByVal Caption As String)
        AllControls(frm).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = Caption).PerformClick()
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module

Module Opener
    ''' <summary>
    ''' Puts an xdg-open first on the PATH that writes what it is asked to open into the file returned.
    ''' </summary>
    Public Function FakeOpener() As String
        Dim strFolder As String = NewFolder()
        Dim strRecord As String = IO.Path.Combine(strFolder, "opened.txt")
        Dim strScript As String = IO.Path.Combine(strFolder, "xdg-open")
        IO.File.WriteAllText(strScript, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & strRecord & "'" & vbLf)
        Process.Start("chmod", "+x """ & strScript & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strFolder & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Return strRecord
    End Function

    Public Function WaitForLines(ByVal strFile As String, ByVal Count As Integer) As String()
        Dim dtEnd As DateTime = Now.AddSeconds(10)
        Do While Now < dtEnd AndAlso Not (IO.File.Exists(strFile) AndAlso IO.File.ReadAllLines(strFile).Length >= Count)
            Threading.Thread.Sleep(50)
        Loop
        Return IO.File.ReadAllLines(strFile)
    End Function
End Module
