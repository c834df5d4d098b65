''' <summary>
''' A form for choosing a serial port (COM1 to COM8, one button each) and a baud rate (ComboBox1),
''' remembered in ComInit.txt in the startup folder as the port on the first line and the rate on
''' the second. On load it reads that file into the shared Variabili.Porta_Seriale and
''' Variabili.Baud_Rate, highlights the matching button and sets SerialPort1 to 8 data bits, no
''' parity, one stop bit and no handshake. Each port click or rate change rewrites the file and
''' calls Connetti, which opens and closes the port as a test and then waits while Timer_Sel counts
''' Variabili.timeout_com down to zero. StartButton stops the timer, resets flag_operazione, closes
''' the port and hands over to FrmSetup.
''' </summary>
Public Class SelectCom
    Private Sub EscButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EscButton.Click
        Close()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order of these items matters: index 0 to 4 maps to these rates both here at load and
        ' in ComboBox1_SelectedIndexChanged.
        ComboBox1.Items.Add("9600")
        ComboBox1.Items.Add("19200")
        ComboBox1.Items.Add("38400")
        ComboBox1.Items.Add("57600")
        ComboBox1.Items.Add("115200")

        ' Moving from no selection to index 0 raises ComboBox1_SelectedIndexChanged before the
        ' defaults below are set, so it runs with whatever shared values already exist and, if the
        ' port is not empty, calls Connetti and rewrites ComInit.txt.
        ComboBox1.SelectedIndex = 0
        Try
            Dim Percorso As String
            ' dichiara e definisce espressamente un oggetto TextFieldParser 
            ' con il file "ComInit.txt"
            ' Setta i parametri di delimitazione e legge la prima riga.

            Dim currentRow As String() 'Prima riga (linea) del file
            ' These defaults stay in force when ComInit.txt is missing or its lines hold no
            ' recognised value.
            Variabili.Porta_Seriale = "COM1"
            Variabili.Baud_Rate = 9600


            Percorso = Application.StartupPath
            Percorso = Percorso & "\ComInit.txt"

            If System.IO.File.Exists(Percorso) = True Then


                ' Using disposes the parser, and with it the file handle, even when a read below
                ' throws.
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(Percorso)
                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(";")



                    ' ReadFields splits the next line on ";" and only field 0 is used, so a line
                    ' such as "COM3;x" still selects COM3. At end of file it returns Nothing, and
                    ' the index then throws into the empty Catch, so the SerialPort1 setup below
                    ' is skipped.
                    currentRow = MyReader.ReadFields
                    If currentRow(0) = "COM1" Then
                        Variabili.Porta_Seriale = "COM1"
                        Button1.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM2" Then
                        Variabili.Porta_Seriale = "COM2"
                        Button2.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM3" Then
                        Variabili.Porta_Seriale = "COM3"
                        Button3.BackColor = Color.Azure
                    ElseIf currentRow(0) = "COM4" Then
                        Variabili.Porta_Seriale = "COM4"
                        Button4.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM5" Then
                        Variabili.Porta_Seriale = "COM5"
                        Button5.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM6" Then
                        Variabili.Porta_Seriale = "COM6"
                        Button6.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM7" Then
                        Variabili.Porta_Seriale = "COM7"
                        Button7.BackColor = Color.Azure

                    ElseIf currentRow(0) = "COM8" Then
                        Variabili.Porta_Seriale = "COM8"
                        Button8.BackColor = Color.Azure
                    Else
                        Button1.BackColor = Color.Azure

                    End If
                    ' The second line holds the baud rate; an unknown value leaves 9600 and index
                    ' 0.
                    currentRow = MyReader.ReadFields


                    If currentRow(0) = "9600" Then
                        Variabili.Baud_Rate = 9600
                        ' Setting an index other than the current one raises SelectedIndexChanged.
                        ' For example, a file with "COM3" and "38400" reaches the index 2 branch,
                        ' and the handler then runs Connetti on COM3 at 38400 and writes the same
                        ' two lines back.
                        ComboBox1.SelectedIndex = 0


                    ElseIf currentRow(0) = "19200" Then
                        Variabili.Baud_Rate = 19200
                        ComboBox1.SelectedIndex = 1


                    ElseIf currentRow(0) = "38400" Then
                        Variabili.Baud_Rate = 38400
                        ComboBox1.SelectedIndex = 2


                    ElseIf currentRow(0) = "57600" Then
                        Variabili.Baud_Rate = 57600
                        ComboBox1.SelectedIndex = 3


                    ElseIf currentRow(0) = "115200" Then
                        Variabili.Baud_Rate = 115200
                        ComboBox1.SelectedIndex = 4

                    End If
                End Using
            End If

            ' The port is only configured here; opening happens in Connetti.
            SerialPort1.PortName = Variabili.Porta_Seriale
            SerialPort1.BaudRate = Variabili.Baud_Rate

            SerialPort1.DataBits = 8
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.StopBits = System.IO.Ports.StopBits.One
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            ' Code page 1252 is the Windows Western European single-byte encoding.
            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Connetti sets the interval to 100 ms and the counter to 5, so this countdown lasts about
    ''' half a second, and the timer stops itself once it reaches zero.
    ''' </summary>
    Private Sub Timer_Sel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Sel.Tick

        If Variabili.timeout_com <> 0 Then
            Variabili.timeout_com = Variabili.timeout_com - 1
        Else
            Timer_Sel.Stop()

        End If

    End Sub

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        Try
            ' Stopping the timer first means no tick runs while the form is closing.
            Timer_Sel.Stop()
            Variabili.flag_operazione = Variabili.NO_OPERATION
            SerialPort1.Close()
            ' FrmSetup is the form's default instance, which is shown before this form closes.
            FrmSetup.Visible = True
            FrmSetup.Show()
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The port buttons share one pattern: highlight one button (Azure) and grey the others, store
    ''' the port, overwrite ComInit.txt with the port and the current rate, then test the port with
    ''' Connetti.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Button1.BackColor = Color.Azure
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM1"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            ' The text written, for example "COM1" CrLf "9600" CrLf, is the two-line layout that
            ' Form1_Load reads back.
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            ' False means overwrite, so the file always holds exactly the latest choice.
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            ' FileClose with no arguments closes files opened with the VB FileOpen functions;
            ' WriteAllText manages its own handle.
            FileClose()
        End Try
        FileClose()

        ' The file is saved before the test, so a port that fails in Connetti is still remembered.
        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Azure
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM2"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM3.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Azure
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM3"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Azure
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM4"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM5.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Azure
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM5"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM6.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Azure
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM6"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM7.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Azure
        Button8.BackColor = Color.Gainsboro
        Variabili.Porta_Seriale = "COM7"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, for COM8.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Button1.BackColor = Color.Gainsboro
        Button2.BackColor = Color.Gainsboro
        Button3.BackColor = Color.Gainsboro
        Button4.BackColor = Color.Gainsboro
        Button5.BackColor = Color.Gainsboro
        Button6.BackColor = Color.Gainsboro
        Button7.BackColor = Color.Gainsboro
        Button8.BackColor = Color.Azure
        Variabili.Porta_Seriale = "COM8"
        Dim Percorso As String
        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

        Connetti()
    End Sub

    ''' <summary>
    ''' Unlike the port buttons, this handler tests the port first and saves afterwards.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim Percorso As String

        Percorso = Application.StartupPath
        Percorso = Percorso & "\ComInit.txt"


        ' An index of -1 (no selection) matches no branch and leaves Baud_Rate unchanged.
        If ComboBox1.SelectedIndex = 0 Then

            Variabili.Baud_Rate = 9600
        ElseIf ComboBox1.SelectedIndex = 1 Then

            Variabili.Baud_Rate = 19200
        ElseIf ComboBox1.SelectedIndex = 2 Then

            Variabili.Baud_Rate = 38400
        ElseIf ComboBox1.SelectedIndex = 3 Then

            Variabili.Baud_Rate = 57600
        ElseIf ComboBox1.SelectedIndex = 4 Then

            Variabili.Baud_Rate = 115200

        End If

        ' With no port chosen yet, it falls back to COM1 and returns without testing or saving.
        If Variabili.Porta_Seriale = "" Then
            Variabili.Porta_Seriale = "COM1"

            Exit Sub
        End If
        ' Baud_Rate can only be 0 here when no index was selected and the shared value was already
        ' 0.
        If Variabili.Baud_Rate = 0 Then
            Variabili.Baud_Rate = 9600

            Exit Sub


        End If

        ' Connetti handles its own exceptions, so the save below runs whether or not the port
        ' opened.
        Connetti()

        Try
            Dim stringaScritta = Variabili.Porta_Seriale & vbCrLf & Variabili.Baud_Rate & vbCrLf
            My.Computer.FileSystem.WriteAllText(Percorso, stringaScritta, False)
        Catch ex As Exception
            FileClose()
        End Try
        FileClose()

    End Sub

    ''' <summary>
    ''' Tests that the port can be opened with the shared settings. On success it closes the port
    ''' straight away rather than leaving it open, then waits about 500 ms. Any exception in the
    ''' Try, whether from opening or from the name or rate assignments, shows the message below
    ''' instead.
    ''' </summary>
    Public Sub Connetti()

        Try

            If SerialPort1.IsOpen = True Then
                ' PortName and BaudRate changes are applied only while the port is closed, so an
                ' open port is closed first.
                SerialPort1.Close() 'se e aperto lo chiude
            End If
            SerialPort1.PortName = Variabili.Porta_Seriale
            SerialPort1.BaudRate = Variabili.Baud_Rate
            SerialPort1.DataBits = 8
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.StopBits = System.IO.Ports.StopBits.One
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
            ' Open throws if the port does not exist or is held by another program, which jumps to
            ' the message.
            SerialPort1.Open()

            ' 5 ticks at 100 ms give roughly 0.5 s before Timer_Sel_Tick brings the counter to
            ' zero.
            Variabili.timeout_com = 5
            Timer_Sel.Interval = 100
            Timer_Sel.Start()
            ' The port is closed before the wait, so it is never held open during the delay.
            SerialPort1.Close()
            ' DoEvents keeps the form responsive during the wait, so other clicks can run, and
            ' even re-enter Connetti, before this loop ends.
            While Variabili.timeout_com <> 0
                Application.DoEvents()
            End While

        Catch ex As Exception
            ' The Italian text says the port does not exist or is already in use.
            MsgBox("Porta inesistente o già utilizzata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "")

        End Try
    End Sub

End Class
