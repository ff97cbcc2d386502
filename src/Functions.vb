Public Module Functions

    ''' <summary>
    ''' The manifest's raw byte count as a size a person reads, in steps of 1024 with two
    ''' decimals: "1048576" gives "1.00 MB". Text that is not a number comes back unchanged.
    ''' </summary>
    Public Function GetSizeByFormat(ByVal size As String) As String
        Dim value As Double
        If Not Double.TryParse(size, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) Then Return size

        Dim units() As String = {"B", "KB", "MB", "GB"}
        Dim unit As Integer = 0
        Do While value >= 1024 AndAlso unit < units.Length - 1
            value /= 1024
            unit += 1
        Loop

        Return value.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & units(unit)
    End Function

End Module
