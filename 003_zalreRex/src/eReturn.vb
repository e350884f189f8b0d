''' <summary>
''' The results of Form.Run: Enter for Weiter, PageUp for Zurück, Esc for OK or a list left with
''' nothing selected, PageDown for Teile in the LISTTEILE list. No dialog returns Tab yet.
''' </summary>
Public Enum eReturn
    Enter = 1
    PageUp = -1
    Esc = 0
    PageDown = -2
    Tab = 2
End Enum
