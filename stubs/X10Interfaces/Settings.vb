' Stand-in for the settings store of the host's library X10Interfaces, which can't be had here.
' Values are kept in Settings.txt beside the running program, one "Name<Tab>Value" a line, and
' read from it again on each access, so the next start finds what the last one stored.

Public Class Settings
    Private Shared ReadOnly Property FilePath() As String
        Get
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt")
        End Get
    End Property

    Private Shared Function ReadAll() As Dictionary(Of String, String)
        Dim xValues As New Dictionary(Of String, String)
        If IO.File.Exists(FilePath) Then
            For Each xLine As String In IO.File.ReadAllLines(FilePath)
                Dim xParts() As String = xLine.Split(New Char() {ControlChars.Tab}, 2)
                If xParts.Length = 2 Then xValues(xParts(0)) = xParts(1)
            Next
        End If
        Return xValues
    End Function

    Public Shared Function SettingExists(ByVal Name As String) As Boolean
        Return ReadAll().ContainsKey(Name)
    End Function

    Public Shared Function GetSettingWithDefault(ByVal Name As String, ByVal DefaultValue As String) As String
        Dim xValue As String = Nothing
        If ReadAll().TryGetValue(Name, xValue) Then Return xValue
        Return DefaultValue
    End Function

    ''' <summary>
    ''' A name never set reads as "".
    ''' </summary>
    Public Shared Property Setting(ByVal Name As String) As String
        Get
            Return GetSettingWithDefault(Name, "")
        End Get
        Set(ByVal value As String)
            Dim xValues As Dictionary(Of String, String) = ReadAll()
            xValues(Name) = value
            Dim xLines As New List(Of String)
            For Each xPair As KeyValuePair(Of String, String) In xValues
                xLines.Add(xPair.Key & ControlChars.Tab & xPair.Value)
            Next
            IO.File.WriteAllLines(FilePath, xLines)
        End Set
    End Property
End Class
