<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNum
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
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button42 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnWeiter = New System.Windows.Forms.Button
        Me.btnZuruck = New System.Windows.Forms.Button
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.btnList = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.ButtonS = New System.Windows.Forms.Button
        Me.ButtonSPACE = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button41
        '
        Me.Button41.BackColor = System.Drawing.Color.LightCyan
        Me.Button41.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button41.Location = New System.Drawing.Point(165, 235)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(70, 30)
        Me.Button41.TabIndex = 110
        Me.Button41.Text = "CLR"
        '
        'Button42
        '
        Me.Button42.BackColor = System.Drawing.Color.LightCyan
        Me.Button42.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button42.Location = New System.Drawing.Point(135, 235)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(20, 30)
        Me.Button42.TabIndex = 109
        Me.Button42.Text = "<"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button10.Location = New System.Drawing.Point(85, 203)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(70, 30)
        Me.Button10.TabIndex = 108
        Me.Button10.Text = "0"
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button9.Location = New System.Drawing.Point(165, 171)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(70, 30)
        Me.Button9.TabIndex = 107
        Me.Button9.Text = "9"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button8.Location = New System.Drawing.Point(85, 171)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(70, 30)
        Me.Button8.TabIndex = 106
        Me.Button8.Text = "8"
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button7.Location = New System.Drawing.Point(5, 171)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(70, 30)
        Me.Button7.TabIndex = 105
        Me.Button7.Text = "7"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button6.Location = New System.Drawing.Point(165, 139)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(70, 30)
        Me.Button6.TabIndex = 104
        Me.Button6.Text = "6"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.Location = New System.Drawing.Point(85, 139)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(70, 30)
        Me.Button5.TabIndex = 103
        Me.Button5.Text = "5"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button4.Location = New System.Drawing.Point(5, 139)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(70, 30)
        Me.Button4.TabIndex = 102
        Me.Button4.Text = "4"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button3.Location = New System.Drawing.Point(165, 107)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 30)
        Me.Button3.TabIndex = 101
        Me.Button3.Text = "3"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Location = New System.Drawing.Point(85, 107)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 30)
        Me.Button2.TabIndex = 100
        Me.Button2.Text = "2"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(5, 107)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 30)
        Me.Button1.TabIndex = 99
        Me.Button1.Text = "1"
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
        Me.txtValue.AcceptsReturn = True
        Me.txtValue.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.txtValue.Location = New System.Drawing.Point(5, 32)
        Me.txtValue.MaxLength = 100
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(230, 31)
        Me.txtValue.TabIndex = 96
        '
        'lblValue
        '
        Me.lblValue.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblValue.Location = New System.Drawing.Point(5, 7)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(230, 25)
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button11.Location = New System.Drawing.Point(5, 203)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(70, 30)
        Me.Button11.TabIndex = 112
        Me.Button11.Text = "-"
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button12.Location = New System.Drawing.Point(165, 203)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(70, 30)
        Me.Button12.TabIndex = 113
        Me.Button12.Text = "."
        '
        'btnList
        '
        Me.btnList.BackColor = System.Drawing.Color.LightBlue
        Me.btnList.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnList.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnList.Location = New System.Drawing.Point(205, 32)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(30, 30)
        Me.btnList.TabIndex = 115
        Me.btnList.Text = "?"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.LightCyan
        Me.Button13.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button13.Location = New System.Drawing.Point(5, 235)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(70, 30)
        Me.Button13.TabIndex = 117
        Me.Button13.Text = "INS"
        '
        'ButtonS
        '
        Me.ButtonS.BackColor = System.Drawing.Color.LightCyan
        Me.ButtonS.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonS.Location = New System.Drawing.Point(85, 235)
        Me.ButtonS.Name = "ButtonS"
        Me.ButtonS.Size = New System.Drawing.Size(20, 30)
        Me.ButtonS.TabIndex = 119
        Me.ButtonS.Text = "S"
        Me.ButtonS.Visible = False
        '
        'ButtonSPACE
        '
        Me.ButtonSPACE.BackColor = System.Drawing.Color.LightCyan
        Me.ButtonSPACE.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonSPACE.Location = New System.Drawing.Point(110, 235)
        Me.ButtonSPACE.Name = "ButtonSPACE"
        Me.ButtonSPACE.Size = New System.Drawing.Size(20, 30)
        Me.ButtonSPACE.TabIndex = 120
        Me.ButtonSPACE.Text = " "
        Me.ButtonSPACE.Visible = False
        '
        'FormNum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ButtonSPACE)
        Me.Controls.Add(Me.ButtonS)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.btnList)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZuruck)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Menu = Me.mainMenu1
        Me.Name = "FormNum"
        Me.Text = "FormNum"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnZuruck As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ButtonS As System.Windows.Forms.Button
    Friend WithEvents ButtonSPACE As System.Windows.Forms.Button
End Class
