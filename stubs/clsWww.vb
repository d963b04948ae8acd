' Stand-in for the maker's LibSpacejock.clsWww, which can't be had: the update files' addresses,
' on a base address from the environment variable UPDATE_BASE_URL (the update server's stand-in
' in stubs/updateserver), and the browser. Called members only.
Namespace LibSpacejock

    Public Class clsWww
        ''' <summary>
        ''' The update server's base address; "" when none is set.
        ''' </summary>
        Private Shared ReadOnly Property BaseUrl As String
            Get
                Return If(Environment.GetEnvironmentVariable("UPDATE_BASE_URL"), "").TrimEnd("/"c)
            End Get
        End Property

        ''' <summary>
        ''' The address of the file that holds the newest version; "" without a base address.
        ''' </summary>
        Public Function GenVersionLink(ByVal ProgName As String, ByVal Beta As Boolean) As String
            Return GenLink(ProgName & If(Beta, "Beta", "") & "Ver.txt")
        End Function

        ''' <summary>
        ''' The address of the release notes; "" without a base address.
        ''' </summary>
        Public Function GenDetailsLink(ByVal ProgName As String, ByVal Beta As Boolean) As String
            Return GenLink(ProgName & If(Beta, "Beta", "") & "Details.txt")
        End Function

        Private Function GenLink(ByVal Filename As String) As String
            If BaseUrl = "" Then
                Return ""
            End If
            Return BaseUrl & "/" & Filename
        End Function

        ''' <summary>
        ''' Opens the address in the browser; one without a scheme, such as www.example.com, as a web address.
        ''' </summary>
        Public Sub WebSiteVisit(ByVal Address As String)
            If Not Address.Contains("://") AndAlso Not Address.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then
                Address = "http://" & Address
            End If
            Call New clsFile().RunFile(Address)
        End Sub
    End Class

End Namespace
