''' <summary>
''' Settings dialog: "Tabellen laden" closes with Yes, so Main also loads the tables from the
''' service; OK closes with OK.
''' </summary>
Public Class Einstellungen

End Class
