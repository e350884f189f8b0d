<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStr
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
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.btnList = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnWeiter
        '
        Me.btnWeiter.BackColor = System.Drawing.Color.LightBlue
        Me.btnWeiter.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnWeiter.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeiter.Location = New System.Drawing.Point(135, 67)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(100, 30)
        Me.btnWeiter.TabIndex = 98
        Me.btnWeiter.Text = "Weiter"
        '
        'btnZuruck
        '
        Me.btnZuruck.BackColor = System.Drawing.Color.LightBlue
        Me.btnZuruck.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnZuruck.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnZuruck.Location = New System.Drawing.Point(5, 67)
        Me.btnZuruck.Name = "btnZuruck"
        Me.btnZuruck.Size = New System.Drawing.Size(100, 30)
        Me.btnZuruck.TabIndex = 97
        Me.btnZuruck.Text = "Zurück"
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.txtValue.Location = New System.Drawing.Point(5, 32)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(195, 31)
        Me.txtValue.TabIndex = 96
        '
        'lblValue
        '
        Me.lblValue.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblValue.Location = New System.Drawing.Point(5, 7)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(230, 25)
        '
        'btnList
        '
        Me.btnList.BackColor = System.Drawing.Color.LightBlue
        Me.btnList.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnList.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnList.Location = New System.Drawing.Point(205, 32)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(30, 30)
        Me.btnList.TabIndex = 99
        Me.btnList.Text = "?"
        '
        'FormStr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnList)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZuruck)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Menu = Me.mainMenu1
        Me.Name = "FormStr"
        Me.Text = "FormStr"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnZuruck As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents btnList As System.Windows.Forms.Button
End Class
