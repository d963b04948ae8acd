' Holds shared path strings plus the limits and defaults used by the settings form.
Imports LibSpacejockWin

Imports LibSpacejock
Module modGlobals

    Public SETTINGS_FILE As String
	Public DATAPATH As String

    Public Const MinSeconds As Short = 30
    Public Const DefaultSeconds As Short = 300
    Public Const DefaultWords As Short = 500

End Module
