''' <summary>
''' Reads the params of a PARAM.SFO, binary or in its XML form (&lt;paramsfo&gt; with
''' &lt;param key="TITLE_ID"&gt;PCSE00000&lt;/param&gt; elements). A file in neither form gives
''' no params.
''' </summary>
Public Class SfoLoader

    Public Class Param
        Public key As String = ""
        Public data As String = ""
    End Class

    Private ReadOnly params As New Dictionary(Of String, Param)

    Public Sub Loadsfo(ByVal path As String)
        params.Clear()
        Try
            Dim bytes = IO.File.ReadAllBytes(path)
            If bytes.Length >= 20 AndAlso bytes(0) = 0 AndAlso bytes(1) = &H50 AndAlso bytes(2) = &H53 AndAlso bytes(3) = &H46 Then
                LoadBinary(bytes)
            Else
                LoadXml(path)
            End If
        Catch ex As Exception
            ' Neither a PARAM.SFO nor its XML form.
            params.Clear()
        End Try
    End Sub

    Public Function ContainsParam(ByVal name As String) As Boolean
        Return params.ContainsKey(name)
    End Function

    ''' <summary>
    ''' The param of that name; one with empty data when the file has none.
    ''' </summary>
    Public Function GetParam(ByVal name As String) As Param
        Dim value As Param = Nothing
        If params.TryGetValue(name, value) Then Return value
        Return New Param With {.key = name}
    End Function

    ''' <summary>
    ''' Magic "\0PSF", a 4-byte version, then little-endian uint32 key table offset, data table
    ''' offset and entry count, then one 16-byte index entry per param: uint16 key offset, uint16
    ''' format, uint32 used length, uint32 max length, uint32 data offset. Format 0x0404 is a
    ''' uint32; the others are UTF-8 text padded with NULs.
    ''' </summary>
    Private Sub LoadBinary(ByVal bytes() As Byte)
        Dim keyTable = CInt(BitConverter.ToUInt32(bytes, 8))
        Dim dataTable = CInt(BitConverter.ToUInt32(bytes, 12))
        Dim count = CInt(BitConverter.ToUInt32(bytes, 16))

        For i As Integer = 0 To count - 1
            Dim entry = 20 + i * 16
            Dim keyStart = keyTable + BitConverter.ToUInt16(bytes, entry)
            Dim format = BitConverter.ToUInt16(bytes, entry + 2)
            Dim length = CInt(BitConverter.ToUInt32(bytes, entry + 4))
            Dim dataStart = dataTable + CInt(BitConverter.ToUInt32(bytes, entry + 12))

            Dim name = Text.Encoding.UTF8.GetString(bytes, keyStart, Array.IndexOf(bytes, CByte(0), keyStart) - keyStart)
            Dim value As String
            If format = &H404 Then
                value = BitConverter.ToUInt32(bytes, dataStart).ToString
            Else
                value = Text.Encoding.UTF8.GetString(bytes, dataStart, length).TrimEnd(ChrW(0))
            End If
            params(name) = New Param With {.key = name, .data = value}
        Next
    End Sub

    Private Sub LoadXml(ByVal path As String)
        Dim doc As New Xml.XmlDocument
        doc.Load(path)
        For Each node As Xml.XmlElement In doc.SelectNodes("/paramsfo/param")
            Dim name = node.GetAttribute("key")
            params(name) = New Param With {.key = name, .data = node.InnerText}
        Next
    End Sub

End Class
