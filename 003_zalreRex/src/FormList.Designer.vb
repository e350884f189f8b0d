<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private mainMenu1 As System.Windows.Forms.MainMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lblList = New System.Windows.Forms.Label()
        Me.btnZuruck = New System.Windows.Forms.Button()
        Me.MainMenu2 = New System.Windows.Forms.MainMenu()
        Me.btnWeiter = New System.Windows.Forms.Button()
        Me.btnTeil = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Regular)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(5, 29)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(230, 201)
        Me.ListView1.TabIndex = 14
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'lblList
        '
        Me.lblList.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblList.Location = New System.Drawing.Point(5, 4)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(230, 25)
        Me.lblList.Text = "lblList"
        '
        'btnZuruck
        '
        Me.btnZuruck.BackColor = System.Drawing.Color.LightBlue
        Me.btnZuruck.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnZuruck.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnZuruck.Location = New System.Drawing.Point(5, 234)
        Me.btnZuruck.Name = "btnZuruck"
        Me.btnZuruck.Size = New System.Drawing.Size(80, 30)
        Me.btnZuruck.TabIndex = 12
        Me.btnZuruck.Text = "Zurück"
        '
        'btnWeiter
        '
        Me.btnWeiter.BackColor = System.Drawing.Color.LightBlue
        Me.btnWeiter.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnWeiter.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeiter.Location = New System.Drawing.Point(155, 235)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(80, 30)
        Me.btnWeiter.TabIndex = 13
        Me.btnWeiter.Text = "Weiter"
        '
        'btnTeil
        '
        Me.btnTeil.BackColor = System.Drawing.Color.LightBlue
        Me.btnTeil.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnTeil.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnTeil.Location = New System.Drawing.Point(95, 235)
        Me.btnTeil.Name = "btnTeil"
        Me.btnTeil.Size = New System.Drawing.Size(50, 30)
        Me.btnTeil.TabIndex = 16
        Me.btnTeil.Text = "Teile"
        '
        'FormList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnTeil)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.btnZuruck)
        Me.Controls.Add(Me.btnWeiter)
        Me.Menu = Me.mainMenu1
        Me.Name = "FormList"
        Me.Text = "FormList"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents btnZuruck As System.Windows.Forms.Button

    Private WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnTeil As System.Windows.Forms.Button
End Class
