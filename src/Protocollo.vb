' Polls a weighing unit over a serial port by sending STX "N" EOT and reading bytes until EOT. The
' wait ends early when the shared timeout_com becomes zero. Timeouts and NAK replies resend the
' request, counted in the shared errCount. A good reply stores its weight text in the shared
' Peso_Rx.
Imports System
Imports System.IO.Ports
Module Protocollo
    ''' <summary>
    ''' Asks the unit for one weight reading into Peso_Rx; returns False after too many timeouts or
    ''' rejections, when the port is closed, or when the port or a short reply raises an error.
    ''' </summary>
    Public Function leggi_valori(ByRef PortSerial As System.IO.Ports.SerialPort, _
                             ByRef Tempo As Timer) As Boolean
        Dim letto As Boolean
        Dim rx As String
        Dim i As Integer
        Dim lock_Serial As Byte

        Dim c As Char
        Try
            letto = True
            ' Reset on entry so the retry limits count only this call's failures.
            errCount = 0
            While True
                rx = ""
                If Not PortSerial.IsOpen Then
                    letto = False
                    Exit While
                End If

                'invia comando di richiesta, con controllo del ricevuto
                PortSerial.Write(Chr(2) & "N" & Chr(4))
                timeout_com = 3
                Tempo.Interval = 100
                Tempo.Start()
                ' DoEvents keeps the form, and so the Tempo ticks, running during the wait.
                While (PortSerial.BytesToRead = 0) And timeout_com
                    Application.DoEvents()
                End While
                Do
                    If PortSerial.BytesToRead Then
                        i = PortSerial.ReadByte
                        c = Chr(i)
                        rx = rx & c
                    End If
                    Application.DoEvents()
                Loop While (c <> Chr(4)) And timeout_com
                If timeout_com = False Then
                    ' The counter rises from 0 up to 6 on timeouts, so the seventh timeout in a
                    ' row ends the call with False.
                    If errCount > 5 Then
                        letto = False
                        Exit While
                    Else

                        errCount += 1

                        GoTo seconda_richiesta
                    End If
                End If
                ' Mid is 1-based, so this tests the second character for NAK (21). A reply shorter
                ' than two characters makes Asc raise, and the Catch returns False.
                If Asc(Mid(rx, 2, 1)) = 21 Then
                    ' Rejections use the same counter as timeouts, but with a lower limit of 3.
                    If (errCount > 3) Then
                        letto = False
                        Exit While
                    End If
                    errCount += 1
                Else
                    lock_Serial = 0

                    ' Takes characters 3 to 10, skipping the first two. A shorter reply just gives
                    ' fewer characters.
                    Peso_Rx = Mid(rx, 3, 8)
                    letto = True
                    Exit While
                End If


' A timeout jumps here to skip parsing and send a new request.
seconda_richiesta:
            End While
        Catch ex As Exception
            letto = False
        End Try
        Return letto

    End Function

End Module
