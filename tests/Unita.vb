Imports System.IO.Ports

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A weighing unit on a port named in the working folder: the stand-in (stubs/centralina.sh), or a
''' pseudo-terminal whose other end the test answers through with Rispondi.
''' </summary>
Friend NotInheritable Class Unita
    Implements IDisposable

    Private ReadOnly processo As Process
    ''' <summary>
    ''' The link paths waited for on start and deleted on Dispose.
    ''' </summary>
    Private ReadOnly collegamenti() As String
    Private lato As SerialPort

    Private Sub New(ByVal programma As String, ByVal argomenti As String, ByVal ParamArray porte() As String)
        processo = Process.Start(New ProcessStartInfo(programma, argomenti) With {.UseShellExecute = False, .RedirectStandardError = True})
        collegamenti = porte
        For Each porta In porte
            ' Each link is waited for with no time limit, so a process that never makes it hangs
            ' the test.
            While Not File.Exists(porta)
                Threading.Thread.Sleep(50)
            End While
        Next
    End Sub

    Public Shared Function Centralina(ByVal porta As String, ByVal peso As String) As Unita
        ' Four folders up from the test output folder to the repository's stubs folder.
        Dim script = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/centralina.sh")
        Dim unita As New Unita("bash", script & " " & porta & " " & peso, porta)
        unita.processo.StandardError.ReadLine()
        Return unita
    End Function

    Public Shared Function Muta(ByVal porta As String) As Unita
        ' Two linked pseudo-terminals: the program opens porta, the test holds porta.unita.
        Dim unita As New Unita("socat", "PTY,link=" & porta & ",raw,echo=0 PTY,link=" & porta & ".unita,raw,echo=0", porta, porta & ".unita")
        unita.lato = New SerialPort(porta & ".unita")
        unita.lato.Open()
        Return unita
    End Function

    Public Sub Rispondi(ByVal risposte As String)
        ' The bytes wait in the link until the program reads them.
        lato.Write(risposte)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If lato IsNot Nothing Then lato.Close()
        processo.Kill()
        processo.WaitForExit()
        ' Killed, socat leaves its links behind.
        For Each porta In collegamenti
            File.Delete(porta)
        Next
    End Sub

End Class
