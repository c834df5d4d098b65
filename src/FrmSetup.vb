''' <summary>
''' Opens the serial port named in the shared Variabili settings when the form loads, reads the
''' weight from the unit on request, and closes the port when the form closes. Load sets the rate
''' and 8 data bits, no parity, one stop bit, no handshake and code page 1252 before Open.
''' LeggiButton hands the port and Timer_Com to Protocollo.leggi_valori, and Timer_Com counts
''' Variabili.timeout_com down and stops itself at zero. A good read shows Variabili.Peso_Rx; a
''' failed one shows a message.
''' </summary>
Public Class FrmSetup

    ''' <summary>
    ''' Opens the port and baud rate chosen in Set-up, with the same format that Connetti tests.
    ''' </summary>
    Private Sub FrmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SerialPort1.PortName = Variabili.Porta_Seriale
            SerialPort1.BaudRate = Variabili.Baud_Rate
            SerialPort1.DataBits = 8
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.StopBits = System.IO.Ports.StopBits.One
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
            SerialPort1.Open()
        Catch ex As Exception
            ' The form stays open with the port closed, and a later leggi_valori on a closed port
            ' returns False.
            MsgBox("Porta inesistente o già utilizzata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "")
        End Try
    End Sub

    ' Conta alla rovescia timeout_com per leggi_valori, come Timer_Sel_Tick in SelectCom.
    Private Sub Timer_Com_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Com.Tick
        If Variabili.timeout_com <> 0 Then
            Variabili.timeout_com = Variabili.timeout_com - 1
        Else
            Timer_Com.Stop()
        End If
    End Sub

    Private Sub LeggiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeggiButton.Click
        If Protocollo.leggi_valori(SerialPort1, Timer_Com) Then
            PesoLabel.Text = Variabili.Peso_Rx
        Else
            MsgBox("Nessuna risposta dalla centralina", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "")
        End If
    End Sub

    Private Sub FrmSetup_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Timer_Com.Stop()
        ' Close leaves IsOpen False, which the tests check after closing the form.
        SerialPort1.Close()
    End Sub

End Class
