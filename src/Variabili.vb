''' <summary>
''' Holds the serial-port settings, station state flags and operation codes as public module fields,
''' so any code in the program can read and set them. Two helpers sit beside them: a one-byte
''' checksum of a string's character codes, and a conversion of a hex-digit string to a number that
''' reads its byte pairs from the end.
''' </summary>
Module Variabili
    ' ******************************************
    '           VARIABILI GLOBALI PER LA CONNESSIONE SERIALE
    ' ******************************************
    Public Porta_Seriale As String
    Public Baud_Rate, NByte As Integer
    Public Parity As IO.Ports.Parity
    Public StopBit As IO.Ports.StopBits
    Public Hand_Shake As IO.Ports.Handshake
    Public timeout_com As Integer
    Public errCount As Byte
    Public Peso_Rx, Stato_Peso
    Public FileSave As String
    Public Write_Dati As Boolean
    Public FileOpen As String
    ' VARIABILI PER LO STATO DELLA STAZIONE
    Public flag_operazione As Byte
    Public temp_tmp As String
    Public DataFile As IO.StreamWriter
    Public Init_ricez As Boolean
    Public Interruzione As Boolean
    Public Charattere_RX, Charattere_TX, TypeFile
    Public yValue As Double
    Public xValue As Double
    Public Index_grafico
    ' STATI MACCHINA
    Public Const LEGGI_PESO As Integer = 0
    Public Const USCIRE As Integer = 1
    Public Const RICEVI_FILE As Integer = 2
    Public Const TRASMETTI_FILE As Integer = 3
    Public Const TERMINA As Integer = 4
    Public Const OPEN_HELP As Integer = 5
    Public Const RICEVI_DATALOG As Integer = 6
    Public Const NO_OPERATION As Integer = 99
    Public StringaInvio As String
    Public Stringa_Intestazione As String

    ''' <summary>
    ''' Adds the character codes of every character, keeps the low 8 bits of the sum and subtracts
    ''' them from 255, so the result lies in 0 to 255; for "AB", 65+66=131 gives 124, and an empty
    ''' string gives 255. With no declared return type, the Long comes back as Object.
    ''' </summary>
    Public Function check_sum(ByVal dati As String)
        Dim somma As Long
        Dim ii As Integer
        somma = 0
        For ii = 1 To Len(dati)
            somma = somma + Asc(Mid(dati, ii, 1))
        Next
        somma = 255 - (255 And somma)
        check_sum = somma
    End Function

    ''' <summary>
    ''' Reads the string two hex digits at a time, upper or lower case, each pair being one byte.
    ''' </summary>
    Public Function Hex_To_Dec(ByVal esa As String) As Long
        Dim car1, car2 As String
        Dim N1, N2 As Long
        Dim x, dec, Vetx(32) As Long
        Dim ii As Integer
        dec = -1
        Hex_To_Dec = 0
        ' Pairs are taken from the end of the string backwards, so the last pair lands in Vetx(0)
        ' and Vetx(1); dec ends at twice the pair count minus one, the highest digit exponent.
        For ii = 0 To Len(esa) - 1 Step 2
            dec = dec + 2
            car1 = Mid(esa, Len(esa) - ii - 1, 1)
            car2 = Mid(esa, Len(esa) - ii, 1)
            If (Asc(car1) >= 48) And (Asc(car1) <= 57) Then
                N1 = Val(car1)
            Else
                Select Case Asc(UCase(car1))
                    Case 65
                        N1 = 10
                    Case 66
                        N1 = 11
                    Case 67
                        N1 = 12
                    Case 68
                        N1 = 13
                    Case 69
                        N1 = 14
                    Case 70
                        N1 = 15
                End Select
            End If
            If (Asc(car2) >= 48) And (Asc(car2) <= 57) Then
                N2 = Val(car2)
            Else
                Select Case Asc(UCase(car2))
                    Case 65
                        N2 = 10
                    Case 66
                        N2 = 11
                    Case 67
                        N2 = 12
                    Case 68
                        N2 = 13
                    Case 69
                        N2 = 14
                    Case 70
                        N2 = 15
                End Select
            End If
            Vetx(ii) = N1
            Vetx(ii + 1) = N2
        Next
        ' The first-stored digit gets the highest weight, so byte order is reversed: "3412" stores
        ' 1,2,3,4 and yields 1*4096+2*256+3*16+4 = 4660, which is hex 1234.
        For x = 0 To dec
            Hex_To_Dec = Hex_To_Dec + (Vetx(x) * (16 ^ (dec - x)))
        Next
    End Function

End Module
