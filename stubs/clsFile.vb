' Stand-in for the maker's LibSpacejock.clsFile, which can't be had: file and path helpers.
' Called members only.
Namespace LibSpacejock

    Public Class clsFile
        ''' <summary>
        ''' Latin-1 maps characters 0-255 to the same bytes, so XOR-ed .yedit2 text survives the disk.
        ''' </summary>
        Private ReadOnly mvarEncoding As Text.Encoding = Text.Encoding.GetEncoding(28591)

        Public Function FileExists(ByVal Filename As String) As Boolean
            Return IO.File.Exists(Filename)
        End Function

        Public Sub MkMissingDir(ByVal Folder As String)
            IO.Directory.CreateDirectory(Folder)
        End Sub

        ''' <summary>
        ''' True when the file was read; with ShowErrors a failure is also shown to the user.
        ''' </summary>
        Public Function LoadTextFile(ByVal Filename As String, ByRef strText As String, ByVal ShowErrors As Boolean) As Boolean
            Try
                strText = IO.File.ReadAllText(Filename, mvarEncoding)
                Return True
            Catch ex As Exception
                If ShowErrors Then
                    MsgBox(ex.Message)
                End If
                Return False
            End Try
        End Function

        Public Sub WriteTextFile(ByVal Filename As String, ByVal strText As String, ByVal ShowErrors As Boolean)
            Try
                IO.File.WriteAllText(Filename, strText, mvarEncoding)
            Catch ex As Exception
                If ShowErrors Then
                    MsgBox(ex.Message)
                Else
                    Throw
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Moves a file, replacing what stands at the target.
        ''' </summary>
        Public Sub MoveFile(ByVal FromFile As String, ByVal ToFile As String)
            If IO.File.Exists(ToFile) Then
                IO.File.Delete(ToFile)
            End If
            IO.File.Move(FromFile, ToFile)
        End Sub

        ''' <summary>
        ''' The extension without its dot.
        ''' </summary>
        Public Function ExtOnly(ByVal Filename As String) As String
            Return IO.Path.GetExtension(Filename).TrimStart("."c)
        End Function

        Public Function PathOnly(ByVal Filename As String) As String
            Return IO.Path.GetDirectoryName(Filename)
        End Function

        Public Function FileOnly(ByVal Filename As String) As String
            Return IO.Path.GetFileName(Filename)
        End Function

        ''' <summary>
        ''' The full name less its extension.
        ''' </summary>
        Public Function FileWithoutExt(ByVal Filename As String) As String
            Return IO.Path.Combine(PathOnly(Filename), IO.Path.GetFileNameWithoutExtension(Filename))
        End Function

        ''' <summary>
        ''' Opens a file, folder or web address with the desktop's default program.
        ''' </summary>
        Public Sub RunFile(ByVal Target As String)
            Try
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    Process.Start(Target)
                Else
                    Process.Start(New ProcessStartInfo("xdg-open", """" & Target & """") With {.UseShellExecute = False})
                End If
            Catch ex As Exception
                LibSpacejockWin.Globals.cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            End Try
        End Sub
    End Class

End Namespace
