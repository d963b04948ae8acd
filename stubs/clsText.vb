' Stand-in for the maker's LibSpacejock text helpers (App, clsText, clsHtml, clsDelay), which
' can't be had. Called members only.
Namespace LibSpacejock

    Public Class App
        ''' <summary>
        ''' The running program's folder.
        ''' </summary>
        Public Shared ReadOnly Property Path As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
            End Get
        End Property
    End Class

    Public Class clsText
        Public Function StripDblQuotes(ByVal strText As String) As String
            Return strText.Replace("""", "")
        End Function

        ''' <summary>
        ''' The MD5 of the text's UTF-8 bytes, as lower-case hex.
        ''' </summary>
        Public Function CalculateMD5Hash(ByVal strText As String) As String
            Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                Return String.Concat(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(strText)).Select(Function(b) b.ToString("x2")))
            End Using
        End Function
    End Class

    Public Class clsHtml
        ''' <summary>
        ''' Words are runs of characters between white space.
        ''' </summary>
        Public Function CalcWordCount(ByVal strText As String) As Long
            Return strText.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries).Length
        End Function
    End Class

    Public Class clsDelay
        Public Sub DoEvents()
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Waits the given seconds while the window stays responsive.
        ''' </summary>
        Public Sub Delay(ByVal Seconds As Double)
            Dim dtEnd As DateTime = Now.AddSeconds(Seconds)
            Do While Now < dtEnd
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Sub
    End Class

End Namespace
