''' <summary>
''' Checks check_sum as 255 minus the low byte of the character sum ("AB": 65+66=131, 255−131=124)
''' and Hex_To_Dec reading pairs from the end ("1234" as &amp;H3412 = 13330).
''' </summary>
Public Class VariabiliTests

    <Theory>
    <InlineData("AB", 124)>
    <InlineData("", 255)>
    <InlineData("zzz", 145)>
    Public Sub CheckSumSottraeDa255IlByteBassoDellaSomma(ByVal dati As String, ByVal atteso As Integer)
        Assert.Equal(atteso, CInt(Variabili.check_sum(dati)))
    End Sub

    <Theory>
    <InlineData("1234", 13330)>
    <InlineData("", 0)>
    <InlineData("ABCDEF", &HEFCDAB)>
    Public Sub HexToDecLeggeLeCoppieDallaFine(ByVal esa As String, ByVal atteso As Long)
        Assert.Equal(atteso, Variabili.Hex_To_Dec(esa))
    End Sub

End Class
