''' <summary>
''' Text dialog: Weiter closes with No, Zurück with Cancel and "?" with Yes through their
''' DialogResult.
''' </summary>
Public Class FormStr

End Class
