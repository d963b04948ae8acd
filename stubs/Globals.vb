' Stand-in for the maker's module LibSpacejockWin.Globals, which can't be had: the shared helper
' objects. Called members only.
Imports LibSpacejock

Namespace LibSpacejockWin

    Public Module Globals
        Public cSettings As New clsSettings
        Public cSettingsW As New clsSettingsWin
        Public cLog As New clsLog
        Public cFile As New clsFile
        Public cText As New clsText
        Public cHtml As New clsHtml
        Public cDelay As New clsDelay
    End Module

End Namespace
