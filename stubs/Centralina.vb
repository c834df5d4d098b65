' Stand-in for the weighing unit (the centralina), so that the program can be run and tested on a
' machine without one. centralina.sh links a pseudo-terminal to a port name with socat and joins its
' other end to this program's standard input and output. Each request STX "N" EOT is answered with
' STX, ACK, the weight given on the command line in 8 characters (padded on the left), and EOT.
' It says on standard error when it is ready.
' Command line: Centralina.exe <weight>
Module Centralina

    Sub Main(ByVal args() As String)
        Dim peso As String = Left(args(0).PadLeft(8), 8)
        Dim ingresso = Console.OpenStandardInput()
        Dim uscita = Console.OpenStandardOutput()
        Dim richiesta As String = ""
        Console.Error.WriteLine("Centralina pronta, peso " & peso)
        Dim b As Integer = ingresso.ReadByte()
        While b >= 0
            richiesta = richiesta & Chr(b)
            If b = 4 Then
                If richiesta.EndsWith(Chr(2) & "N" & Chr(4)) Then
                    Dim risposta = Text.Encoding.GetEncoding(1252).GetBytes(Chr(2) & Chr(6) & peso & Chr(4))
                    uscita.Write(risposta, 0, risposta.Length)
                    uscita.Flush()
                End If
                richiesta = ""
            End If
            b = ingresso.ReadByte()
        End While
    End Sub

End Module
