''' <summary>
''' The Set-up window, with the stand-in behind the chosen port.
''' </summary>
Public Class SelectComTests

    ''' <summary>
    ''' ComInit.txt sits in the program's folder, where SelectCom reads the saved port and rate on
    ''' load and writes them after a choice.
    ''' </summary>
    Private Shared ReadOnly ComInit As String = Path.Combine(Application.StartupPath, "ComInit.txt")
    Private Const PESO As String = "0012.345"

    ''' <summary>Opens Set-up with no port chosen yet, and ComInit.txt holding salvato, or missing.</summary>
    Private Shared Function Apri(Optional ByVal salvato As String = Nothing) As SelectCom
        ' Variabili is shared by all tests, so each form starts with no port chosen.
        Variabili.Porta_Seriale = ""
        ' Nothing deletes the file, so the form loads with no saved settings.
        If salvato Is Nothing Then File.Delete(ComInit) Else File.WriteAllText(ComInit, salvato)
        Dim form As New SelectCom
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub IlProgrammaParteEResta()
        File.Delete(ComInit)
        Using programma = Process.Start(New ProcessStartInfo("mono", "ConfigCentraline.exe") With {.UseShellExecute = False})
            ' WaitForExit returns False if the program is still running after five seconds, which
            ' is what passes; it is then killed.
            Assert.False(programma.WaitForExit(5000))
            programma.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub SetupMostraImmagineEBaudRate()
        Using form = Apri()
            Assert.NotNull(form.PictureBox1.Image)
            Assert.Equal({"9600", "19200", "38400", "57600", "115200"}, form.ComboBox1.Items.Cast(Of String)())
            Assert.Equal(0, form.ComboBox1.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub PulsanteComEvidenziaSalvaEProvaLaPorta()
        Using dispositivo = Unita.Centralina("COM2", PESO), form = Apri()
            ' Button1 is made Azure first to show that pressing another port button puts every
            ' other button back to Gainsboro.
            form.Button1.BackColor = Color.Azure
            form.Button2.PerformClick()
            Dim pulsanti = {form.Button1, form.Button2, form.Button3, form.Button4, form.Button5, form.Button6, form.Button7, form.Button8}
            Assert.Equal({Color.Gainsboro, Color.Azure, Color.Gainsboro, Color.Gainsboro, Color.Gainsboro, Color.Gainsboro, Color.Gainsboro, Color.Gainsboro}, pulsanti.Select(Function(b) b.BackColor))
            ' Port, then rate, each followed by CRLF; 9600 comes from index 0 of the list.
            Assert.Equal("COM2" & vbCrLf & "9600" & vbCrLf, File.ReadAllText(ComInit))
            Assert.Equal("COM2", form.SerialPort1.PortName)
            ' The port is tested and closed again, not left open.
            Assert.False(form.SerialPort1.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub BaudRateImpostaProvaESalva()
        Using dispositivo = Unita.Centralina("COM3", PESO), form = Apri()
            form.Button3.PerformClick()
            ' Index 2 of the list is 38400.
            form.ComboBox1.SelectedIndex = 2
            Assert.Equal(38400, Variabili.Baud_Rate)
            Assert.Equal(38400, form.SerialPort1.BaudRate)
            Assert.Equal("COM3" & vbCrLf & "38400" & vbCrLf, File.ReadAllText(ComInit))
        End Using
    End Sub

    ''' <summary>A saved rate other than 9600 is tested again and the file rewritten; 9600 leaves it.</summary>
    <Theory>
    <InlineData("19200", 1, "COM4" & vbCrLf & "19200" & vbCrLf)>
    <InlineData("9600", 0, "COM4" & vbCrLf & "9600")>
    Public Sub ImpostazioniSalvateAlCaricamento(ByVal baud As String, ByVal indice As Integer, ByVal contenuto As String)
        ' For 19200 the file is rewritten and gains trailing CRLFs; for 9600 it keeps the text as
        ' written, with no trailing CRLF.
        Using dispositivo = Unita.Centralina("COM4", PESO), form = Apri("COM4" & vbCrLf & baud)
            Assert.Equal(Color.Azure, form.Button4.BackColor)
            Assert.Equal(Color.Gainsboro, form.Button1.BackColor)
            Assert.Equal(indice, form.ComboBox1.SelectedIndex)
            Assert.Equal(CInt(baud), Variabili.Baud_Rate)
            Assert.Equal("COM4", Variabili.Porta_Seriale)
            Assert.Equal(contenuto, File.ReadAllText(ComInit))
        End Using
    End Sub

    <Fact>
    Public Sub OkApreLaSchermataPrincipale()
        Using dispositivo = Unita.Centralina("COM5", PESO)
            Dim form = Apri()
            form.Button5.PerformClick()
            form.StartButton.PerformClick()
            ' Single throws unless exactly one FrmSetup is open.
            Dim principale = Application.OpenForms.OfType(Of FrmSetup)().Single()
            Assert.True(form.IsDisposed)
            Assert.False(form.SerialPort1.IsOpen)
            Assert.True(principale.Visible)
            ' The main screen can open COM5 only after Set-up has released it.
            Assert.True(principale.SerialPort1.IsOpen)
            Assert.Equal("COM5", principale.SerialPort1.PortName)
            ' Closing the main screen closes its port for the tests that follow.
            principale.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EsciChiudeSetup()
        ' No Using, since Esc disposes the form itself.
        Dim form = Apri()
        form.EscButton.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

End Class
