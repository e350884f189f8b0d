<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Einstellungen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Das Windows Form-Design erfordert den folgenden Prozeduraufruf.
    'Es kann mit dem Windows Form-Designer modifiziert werden.  
    'Die Verwendung des Codeeditors zum Bearbeiten ist nicht möglich.
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents lblBenutzer As System.Windows.Forms.Label
    Friend WithEvents txtBenutzer As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswort As System.Windows.Forms.Label
    Friend WithEvents txtPasswort As System.Windows.Forms.TextBox
    Friend WithEvents lblService As System.Windows.Forms.Label
    Friend WithEvents txtService As System.Windows.Forms.TextBox
    Friend WithEvents btnTabellen As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.lblBenutzer = New System.Windows.Forms.Label
        Me.txtBenutzer = New System.Windows.Forms.TextBox
        Me.lblPasswort = New System.Windows.Forms.Label
        Me.txtPasswort = New System.Windows.Forms.TextBox
        Me.lblService = New System.Windows.Forms.Label
        Me.txtService = New System.Windows.Forms.TextBox
        Me.btnTabellen = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblBenutzer
        '
        Me.lblBenutzer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblBenutzer.Location = New System.Drawing.Point(5, 5)
        Me.lblBenutzer.Name = "lblBenutzer"
        Me.lblBenutzer.Size = New System.Drawing.Size(230, 20)
        Me.lblBenutzer.Text = "Benutzername"
        '
        'txtBenutzer
        '
        Me.txtBenutzer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtBenutzer.Location = New System.Drawing.Point(5, 25)
        Me.txtBenutzer.Name = "txtBenutzer"
        Me.txtBenutzer.Size = New System.Drawing.Size(230, 23)
        Me.txtBenutzer.TabIndex = 1
        '
        'lblPasswort
        '
        Me.lblPasswort.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblPasswort.Location = New System.Drawing.Point(5, 55)
        Me.lblPasswort.Name = "lblPasswort"
        Me.lblPasswort.Size = New System.Drawing.Size(230, 20)
        Me.lblPasswort.Text = "Passwort"
        '
        'txtPasswort
        '
        Me.txtPasswort.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtPasswort.Location = New System.Drawing.Point(5, 75)
        Me.txtPasswort.Name = "txtPasswort"
        Me.txtPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswort.Size = New System.Drawing.Size(230, 23)
        Me.txtPasswort.TabIndex = 2
        '
        'lblService
        '
        Me.lblService.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblService.Location = New System.Drawing.Point(5, 105)
        Me.lblService.Name = "lblService"
        Me.lblService.Size = New System.Drawing.Size(230, 20)
        Me.lblService.Text = "Service"
        '
        'txtService
        '
        Me.txtService.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtService.Location = New System.Drawing.Point(5, 125)
        Me.txtService.Name = "txtService"
        Me.txtService.Size = New System.Drawing.Size(230, 23)
        Me.txtService.TabIndex = 3
        '
        'btnTabellen
        '
        Me.btnTabellen.BackColor = System.Drawing.Color.LightBlue
        Me.btnTabellen.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnTabellen.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTabellen.Location = New System.Drawing.Point(5, 210)
        Me.btnTabellen.Name = "btnTabellen"
        Me.btnTabellen.Size = New System.Drawing.Size(110, 30)
        Me.btnTabellen.TabIndex = 4
        Me.btnTabellen.Text = "Tabellen laden"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightBlue
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(125, 210)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 30)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnTabellen)
        Me.Controls.Add(Me.txtService)
        Me.Controls.Add(Me.lblService)
        Me.Controls.Add(Me.txtPasswort)
        Me.Controls.Add(Me.lblPasswort)
        Me.Controls.Add(Me.txtBenutzer)
        Me.Controls.Add(Me.lblBenutzer)
        Me.Menu = Me.mainMenu1
        Me.Name = "Einstellungen"
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)

    End Sub

End Class
