Namespace My

    ' Avvio del programma: SelectCom è la finestra principale; il programma termina alla
    ' chiusura dell'ultima finestra, perché OK apre FrmSetup e chiude SelectCom.
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Config_Centraline.SelectCom
        End Sub
    End Class
End Namespace
