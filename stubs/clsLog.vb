' Stand-in for the maker's LibSpacejock.clsLog, which can't be had: collects actions and
' appends them to the log file. Called members only.
Namespace LibSpacejock

    Public Class clsLog
        Private mvarActions As New List(Of String)
        Private mvarLogFilename As String = IO.Path.Combine(App.Path, "log.txt")

        Public ReadOnly Property CurrentLogFilename As String
            Get
                Return mvarLogFilename
            End Get
        End Property

        Public Sub OverrideLogFilename(ByVal LogFilename As String)
            mvarLogFilename = LogFilename
        End Sub

        ''' <summary>
        ''' With WriteNow the collected actions go to the log file at once.
        ''' </summary>
        Public Sub AddAction(ByVal Action As String, Optional ByVal WriteNow As Boolean = False)
            mvarActions.Add(Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & Action)
            If WriteNow Then
                WriteActionsToLog("")
            End If
        End Sub

        Public Sub AddAction(ByVal ex As Exception, ByVal Method As Reflection.MethodBase)
            AddAction("Error in " & Method.DeclaringType.Name & "." & Method.Name & ": " & ex.Message)
        End Sub

        ''' <summary>
        ''' Appends what was collected, then the separator, and starts a new collection; a log that
        ''' can't be written keeps what it collected and stops nothing.
        ''' </summary>
        Public Sub WriteActionsToLog(ByVal Separator As String)
            If mvarActions.Count = 0 Then
                Exit Sub
            End If
            Try
                IO.File.AppendAllText(mvarLogFilename, String.Join(Environment.NewLine, mvarActions) & Environment.NewLine & Separator)
                mvarActions.Clear()
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace
