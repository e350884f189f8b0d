<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBol
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.btnWeiter = New System.Windows.Forms.Button()
        Me.btnZuruck = New System.Windows.Forms.Button()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.RB0 = New System.Windows.Forms.RadioButton()
        Me.RB1 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'btnWeiter
        '
        Me.btnWeiter.BackColor = System.Drawing.Color.LightBlue
        Me.btnWeiter.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnWeiter.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeiter.Location = New System.Drawing.Point(135, 65)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(100, 30)
        Me.btnWeiter.TabIndex = 102
        Me.btnWeiter.Text = "Weiter"
        '
        'btnZuruck
        '
        Me.btnZuruck.BackColor = System.Drawing.Color.LightBlue
        Me.btnZuruck.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnZuruck.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnZuruck.Location = New System.Drawing.Point(5, 65)
        Me.btnZuruck.Name = "btnZuruck"
        Me.btnZuruck.Size = New System.Drawing.Size(100, 30)
        Me.btnZuruck.TabIndex = 101
        Me.btnZuruck.Text = "Zurück"
        '
        'lblValue
        '
        Me.lblValue.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblValue.Location = New System.Drawing.Point(5, 5)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(230, 25)
        '
        'RB0
        '
        Me.RB0.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.RB0.Location = New System.Drawing.Point(5, 35)
        Me.RB0.Name = "RB0"
        Me.RB0.Size = New System.Drawing.Size(100, 20)
        Me.RB0.TabIndex = 104
        Me.RB0.Text = "RB0"
        '
        'RB1
        '
        Me.RB1.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.RB1.Location = New System.Drawing.Point(135, 35)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(100, 20)
        Me.RB1.TabIndex = 105
        Me.RB1.Text = "RB1"
        '
        'FormBol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.RB1)
        Me.Controls.Add(Me.RB0)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZuruck)
        Me.Controls.Add(Me.lblValue)
        Me.Menu = Me.mainMenu1
        Me.Name = "FormBol"
        Me.Text = "FormBol"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnZuruck As System.Windows.Forms.Button
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents RB0 As System.Windows.Forms.RadioButton
    Friend WithEvents RB1 As System.Windows.Forms.RadioButton
End Class
