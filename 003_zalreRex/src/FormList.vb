''' <summary>
''' Each button closes the dialog with its result: Zurück Cancel, Teile Yes, Weiter No.
''' </summary>
Public Class FormList

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
