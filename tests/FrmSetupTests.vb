''' <summary>
''' Reading the weight on the main screen, through its own port and timer.
''' </summary>
Public Class FrmSetupTests

    Private Const PESO As String = "0012.345"

    Private Shared Function Apri(ByVal porta As String) As FrmSetup
        Variabili.Porta_Seriale = porta
        Variabili.Baud_Rate = 9600
        Dim form As New FrmSetup
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub LeggiPesoMostraIlPesoDellaCentralina()
        Using dispositivo = Unita.Centralina("COM6", PESO)
            Dim form = Apri("COM6")
            form.LeggiButton.PerformClick()
            Assert.Equal(PESO, form.PesoLabel.Text)
            form.Close()
            Assert.False(form.SerialPort1.IsOpen)
        End Using
    End Sub

    ''' <summary>
    ''' Each letter of risposte is one reply of the unit, written before the reading: N a rejection
    ''' (NAK), P the weight, F a reply cut short to its end (EOT). Rejections fail on the 5th,
    ''' silence on the 7th timeout, a cut reply at once.
    ''' </summary>
    <Theory>
    <InlineData("NP", True, 1)>
    <InlineData("F", False, 0)>
    <InlineData("NNNNN", False, 4)>
    <InlineData("", False, 6)>
    Public Sub LeggiValoriRiprovaEFallisce(ByVal risposte As String, ByVal letto As Boolean, ByVal errori As Integer)
        Using dispositivo = Unita.Muta("COM7"), form = Apri("COM7")
            dispositivo.Rispondi(risposte.Replace("F", Chr(4)).Replace("N", Chr(2) & Chr(21) & Chr(4)).Replace("P", Chr(2) & Chr(6) & PESO & Chr(4)))
            Variabili.Peso_Rx = ""
            Assert.Equal(letto, Protocollo.leggi_valori(form.SerialPort1, form.Timer_Com))
            Assert.Equal(errori, CInt(Variabili.errCount))
            Assert.Equal(If(letto, PESO, ""), Variabili.Peso_Rx)
        End Using
    End Sub

    <Fact>
    Public Sub LeggiValoriAPortaChiusaFallisce()
        Using dispositivo = Unita.Muta("COM7"), form = Apri("COM7")
            form.SerialPort1.Close()
            Assert.False(Protocollo.leggi_valori(form.SerialPort1, form.Timer_Com))
        End Using
    End Sub

End Class
