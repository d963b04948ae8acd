' Stand-in for the maker's LibSpacejockWin.clsSpecialFolders, which can't be had: the user's
' folders. Called members only.
Namespace LibSpacejockWin

    Public Class clsSpecialFolders
        ''' <summary>
        ''' The per-user data folder, named after the product without its version.
        ''' </summary>
        Public Function LocalAppFolderNoVersion() As String
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Application.ProductName)
        End Function

        Public Function MyDocsFolder() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Function
    End Class

End Namespace
