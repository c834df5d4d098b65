<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer_Com = New System.Windows.Forms.Timer(Me.components)
        Me.LeggiButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PesoLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LeggiButton
        '
        Me.LeggiButton.Font = New System.Drawing.Font("Cambria", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LeggiButton.Location = New System.Drawing.Point(99, 120)
        Me.LeggiButton.Name = "LeggiButton"
        Me.LeggiButton.Size = New System.Drawing.Size(278, 48)
        Me.LeggiButton.TabIndex = 1
        Me.LeggiButton.Text = "Leggi Peso"
        Me.LeggiButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(99, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Peso"
        '
        'PesoLabel
        '
        Me.PesoLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PesoLabel.Font = New System.Drawing.Font("Cambria", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PesoLabel.Location = New System.Drawing.Point(99, 62)
        Me.PesoLabel.Name = "PesoLabel"
        Me.PesoLabel.Size = New System.Drawing.Size(278, 45)
        Me.PesoLabel.TabIndex = 3
        Me.PesoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(476, 220)
        Me.Controls.Add(Me.PesoLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LeggiButton)
        Me.Name = "FrmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Centralina"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer_Com As System.Windows.Forms.Timer
    Friend WithEvents LeggiButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PesoLabel As System.Windows.Forms.Label

End Class
