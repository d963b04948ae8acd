' Stand-in for the maker's LibSpacejock.clsSettings, which can't be had: a plain key=value
' settings file (yEdit2.ini). Called members only.
Namespace LibSpacejock

    Public Class clsSettings
        Private mvarValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Reads key=value lines; a missing file is made empty, so it is there from the start.
        ''' </summary>
        Public Sub LoadSettings(ByVal SettingsFile As String)
            mvarValues.Clear()
            If Not IO.File.Exists(SettingsFile) Then
                SaveSettings(SettingsFile)
                Exit Sub
            End If
            For Each strLine As String In IO.File.ReadAllLines(SettingsFile)
                Dim intPos As Integer = strLine.IndexOf("="c)
                If intPos > 0 Then
                    mvarValues(strLine.Substring(0, intPos).Trim) = strLine.Substring(intPos + 1)
                End If
            Next
        End Sub

        Public Sub SaveSettings(ByVal SettingsFile As String)
            IO.File.WriteAllLines(SettingsFile, mvarValues.Select(Function(kv) kv.Key & "=" & kv.Value).ToArray)
        End Sub

        Public Function sGet(ByVal Key As String, ByVal DefaultValue As String) As String
            Dim strValue As String = Nothing
            If mvarValues.TryGetValue(Key, strValue) Then
                Return strValue
            End If
            Return DefaultValue
        End Function

        Public Function sGet(ByVal Key As String, ByVal DefaultValue As Integer) As Integer
            Dim intValue As Integer
            If Integer.TryParse(sGet(Key, ""), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, intValue) Then
                Return intValue
            End If
            Return DefaultValue
        End Function

        Public Function sGet(ByVal Key As String, ByVal DefaultValue As Boolean) As Boolean
            Dim bValue As Boolean
            If Boolean.TryParse(sGet(Key, ""), bValue) Then
                Return bValue
            End If
            Return DefaultValue
        End Function

        Public Sub sSet(ByVal Key As String, ByVal Value As String)
            mvarValues(Key) = Value
        End Sub

        Public Sub sSet(ByVal Key As String, ByVal Value As Double)
            sSet(Key, Value.ToString(Globalization.CultureInfo.InvariantCulture))
        End Sub

        Public Sub sSet(ByVal Key As String, ByVal Value As Boolean)
            sSet(Key, Value.ToString)
        End Sub
    End Class

End Namespace
