''' <summary>
''' The settings file: plain text, one Key=Value line per key, in the encoding given.
''' </summary>
Public Class CFGFile

    Public Enum Types
        Strings
        Booleans
    End Enum

    Private ReadOnly filePath As String
    Private ReadOnly fileEncoding As Text.Encoding
    Private ReadOnly keys As New Dictionary(Of String, String)

    Public Sub New(ByVal path As String, ByVal encoding As Text.Encoding)
        filePath = path
        fileEncoding = encoding
    End Sub

    ''' <summary>
    ''' Reads every Key=Value line. A file that does not exist yet, as on the first run, leaves
    ''' the keys empty, so every setting takes its default.
    ''' </summary>
    Public Sub Load()
        keys.Clear()
        If Not IO.File.Exists(filePath) Then Return

        For Each line As String In IO.File.ReadAllLines(filePath, fileEncoding)
            Dim pos = line.IndexOf("=")
            If pos > 0 Then keys(line.Substring(0, pos)) = line.Substring(pos + 1)
        Next
    End Sub

    ''' <summary>
    ''' The stored value of the key, or defaultValue when the key is absent or its value cannot be
    ''' read as the asked type.
    ''' </summary>
    Public Function GetKeyValue(ByVal key As String, ByVal defaultValue As Object, ByVal type As Types) As Object
        Dim value As String = Nothing
        If Not keys.TryGetValue(key, value) Then Return defaultValue

        Select Case type
            Case Types.Booleans
                Dim result As Boolean
                If Boolean.TryParse(value, result) Then Return result
                Return defaultValue
            Case Else
                Return value
        End Select
    End Function

    ''' <summary>
    ''' Sets the key, or replaces its value when it is already there.
    ''' </summary>
    Public Sub AddKey(ByVal key As String, ByVal value As Object)
        keys(key) = Convert.ToString(value)
    End Sub

    Public Sub Save()
        Dim sb As New Text.StringBuilder
        For Each kvp In keys
            sb.Append(kvp.Key).Append("=").Append(kvp.Value).AppendLine()
        Next
        IO.File.WriteAllText(filePath, sb.ToString, fileEncoding)
    End Sub

End Class
