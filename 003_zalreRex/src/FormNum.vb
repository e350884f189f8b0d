''' <summary>
''' Keypad dialog that checks each key against ValueFormat before inserting it at the cursor.
''' </summary>
Public Class FormNum
    '************************************************************
    '* Folgende Format-Strings sind möglich (z.B. "-0.0"):      *
    '*  -  optional: Format eines negativen Wertes              *
    '*  0  mind. eine Stelle vor dem Komma ist erforderlich     *
    '*  (,|.)  optional, Unterteilungszeichen                   *
    '*  0  beliebig viele mögliche Nachkommastellen             *
    '*  Anmerkung:                                              *
    '*  - der Formatstring darf nur eine Stelle nach dem Komma  *
    '*    enthalten, d.h. ab einer höheren Genauigkeit ist vor  *
    '*    dem Anzeigen des Wertes eine Rundung erforderlich     *
    '*  - sobald ein Rechenzeichen (Bindestrich) im             *
    '*    Formatstring enthalten sein kann, muß die Anzeige     *
    '*    eines Bindestriches im Textfeld unterdrückt werden    *
    '*  - sobald ein Komma/Punkt im Formatstring enthalten      *
    '*    sein kann, muß die Anzeige des jetzt richtigen        *
    '*    Unterteilungszeichens im Textfeld unterdrückt werden  *
    '*  - der Formatstring "KOORDINATE" wird als spezieller     *
    '*    Sonderfall behandelt, da nicht die Eingabe mit Zahlen-*
    '*    tastatur, sondern die Übernahme aus einer Datei im    *
    '*    Programmverzeichnis erfolgen soll                     *
    '************************************************************
    Dim strFormat As String

    Private Sub btnZuruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZuruck.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog result comes from the designer: Weiter returns No, Zurück returns Cancel.
    ''' </summary>
    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set this before the dialog is shown, since it rearranges the keys. PressKey reads strFormat
    ''' on every key. The minus and separator keys are disabled when the format lacks "-" or ".".
    ''' </summary>
    Public WriteOnly Property ValueFormat() As String
        Set(ByVal value As String)
            strFormat = value
            ' In coordinate mode btnList gets DialogResult None, so it starts the finder without
            ' closing the dialog. In other formats it keeps Yes from the designer and closes the
            ' dialog with Yes.
            If strFormat = "KOORDINATE" Then
                'Buttons only for coordinate input
                btnList.DialogResult = Windows.Forms.DialogResult.None
                Button12.Text = "."
                ' Only whether the finder exists matters here. The path written back to the ByRef
                ' argument is discarded.
                If Path_Koordinate("") Then
                    btnList.Visible = True
                    Button13.Text = "INS"
                    Button13.Visible = True
                Else
                    btnList.Visible = False
                    Button13.Visible = False
                End If
                'ButtonS for Space
                ButtonS.Visible = True
                ButtonSPACE.Visible = True
                'Rearrange Clear Button
                Button42.Text = "<"
                Button42.Left = 135
                Button42.Width = 20
            Else
                'Rearrange Buttons
                If InStr(strFormat, "-") = 0 Then
                    Button11.Text = ""
                    Button11.Enabled = False
                End If
                If InStr(strFormat, ".") = 0 Then
                    Button12.Text = ""
                    Button12.Enabled = False
                Else
                    'Buttonname (decimal separator) depending on regional settings
                    Button12.Text = Mid(Format(0, "0.0"), 2, 1)
                End If
                Button13.Visible = False
                Button13.Width = 70
                Button42.Text = "<-"
                Button42.Left = 85
                Button42.Width = 70
            End If
        End Set
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PressKey("1")
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PressKey("2")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        PressKey("3")
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        PressKey("4")
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        PressKey("5")
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        PressKey("6")
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        PressKey("7")
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        PressKey("8")
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        PressKey("9")
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        PressKey("0")
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        PressKey("-")
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        PressKey(Button12.Text)
    End Sub
    ''' <summary>
    ''' Deletes only the one character left of the cursor. At position 0 nothing changes.
    ''' </summary>
    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        'Remove last digit
        Dim intSel As Integer, strLeft As String, strRight As String
        If txtValue.SelectionStart > 0 Then
            intSel = txtValue.SelectionStart - 1
            strLeft = Strings.Left(txtValue.Text, txtValue.SelectionStart - 1)
            If Len(txtValue.Text) = txtValue.SelectionStart Then
                strRight = ""
            Else
                strRight = Mid(txtValue.Text, txtValue.SelectionStart + 1)
            End If
            txtValue.Text = strLeft & strRight
            txtValue.SelectionStart = intSel
        End If
        txtValue.Focus()
    End Sub
    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        'Clear
        txtValue.Text = ""
        txtValue.SelectionStart = 0
        txtValue.Focus()
    End Sub

    Private Sub PressKey(ByVal strKey As String)
        'Input Button Pressed
        Dim intLenDecimals As Integer, strDecimalSep As String, intSel As Integer, strLeft As String, strRight As String
        ' In coordinate mode no check is made, and every key, including "S" and space, is inserted
        ' at the cursor.
        If strFormat <> "KOORDINATE" Then
            If InStr(strFormat, ".") = 0 Then
                intLenDecimals = 0
            Else
                ' Allowed decimals are the characters after "." in the format, e.g. "-00.00" gives
                ' 2. The format always uses ".", whatever the regional settings.
                intLenDecimals = Len(Mid(strFormat, InStr(strFormat, ".") + 1))
            End If
            ' Formatting 0 with "0.0" gives "0,0" or "0.0" depending on regional settings, so the
            ' second character is the current separator. Both separator keys are mapped to it
            ' below.
            strDecimalSep = Mid(Format(0, "0.0"), 2, 1)
            If strKey = "." And strDecimalSep = "," Then strKey = ","
            If strKey = "," And strDecimalSep = "." Then strKey = "."
            ' A minus is kept only if the format starts with "-", the cursor is at 0 and the text
            ' is not already negative.
            If strKey = "-" Then
                If Strings.Left(strFormat, 1) = "-" Then
                    'Minus allowed
                    If Strings.Left(txtValue.Text, 1) = "-" And txtValue.SelectionStart = 0 Then
                        'Number <0 and cursor before -
                        strKey = ""
                    End If
                    If txtValue.SelectionStart <> 0 Then
                        'Only allowed at beginning
                        strKey = ""
                    End If
                Else
                    strKey = ""
                End If
            End If
            '===========================================================
            Select Case strKey
                Case "0", "1", "2", "3", "4", "5", "6" _
                    , "7", "8", "9", strDecimalSep, "-"
                    'Digits allowed, but check length and size first
                    txtValue.SelectedText = ""  'Delete selection if existing
                    If intLenDecimals = 0 Then
                        'No decimals allowed/part of format
                        If strKey = strDecimalSep Then
                            'No Komma allowed
                            strKey = ""
                        Else
                            ' Without decimals, the digit count (minus excluded) is capped at the
                            ' format length without its minus. For example, "-000" accepts "-123"
                            ' but no fourth digit.
                            If strKey <> "-" Then
                                'Error if length already yields max length
                                If Len(txtValue.Text) - IIf(Strings.Left(txtValue.Text, 1) = "-", 1, 0) >= Len(strFormat) - IIf(Strings.Left(strFormat, 1) = "-", 1, 0) Then
                                    strKey = ""
                                End If
                            End If
                        End If
                    Else
                        'Decimals allowed
                        'Digit "0" when required
                        If strKey = strDecimalSep Then
                            If InStr(txtValue.Text, strDecimalSep) > 0 Then strKey = "" 'Already some decimals
                            ' The separator is refused if more characters follow the cursor than
                            ' decimals are allowed, e.g. format "0.00", text "123", cursor at 0.
                            If Len(Mid(txtValue.Text, txtValue.SelectionStart + 1)) > intLenDecimals Then strKey = "" 'Cursor too far left
                            ' An accepted separator typed at the start or right after the minus
                            ' gets a leading zero. For example, "," before "5" with format "0.0"
                            ' gives "0,5".
                            If strKey <> "" And txtValue.SelectionStart = 0 Then
                                'Cursor at beginning
                                txtValue.Text = "0" & txtValue.Text
                                txtValue.SelectionStart = 1
                            ElseIf strKey <> "" And txtValue.SelectionStart = 1 And Strings.Left(txtValue.Text, 1) = "-" Then
                                'Cursor behind Minus
                                txtValue.Text = "-0" & Mid(txtValue.Text, 2)
                                txtValue.SelectionStart = 2
                            End If
                        End If
                        ' The whole-digit limit is the format length minus the decimals, minus one
                        ' for the separator and one more for a leading minus. "-00.0" gives 5-1-2
                        ' = 2.
                        If InStr(txtValue.Text, strDecimalSep) = 0 Then
                            'No Komma
                            If Len(txtValue.Text) - IIf(Strings.Left(txtValue.Text, 1) = "-", 1, 0) >= Len(strFormat) - intLenDecimals - IIf(Strings.Left(strFormat, 1) = "-", 2, 1) Then
                                'Error if length already yields max length
                                'Not if Komma or Minus pressed
                                If strDecimalSep <> strKey And strKey <> "-" Then strKey = ""
                            End If
                        Else
                            ' InStr is 1-based, so a position greater than SelectionStart means
                            ' the cursor is left of the separator.
                            If InStr(txtValue.Text, strDecimalSep) > txtValue.SelectionStart Then
                                'Cursor left of Komma: Only "-" allowed
                                If strKey <> "-" Then
                                    ' The separator's 1-based position, less one for a leading
                                    ' minus, is compared with that limit. With "-00.0" and text
                                    ' "12,3" it is at 3, so no further whole digit is accepted,
                                    ' while "-1,3" still takes one.
                                    If InStr(txtValue.Text, strDecimalSep) - IIf(Strings.Left(txtValue.Text, 1) = "-", 1, 0) > (Len(strFormat) - intLenDecimals - IIf(Strings.Left(strFormat, 1) = "-", 2, 1)) Then
                                        'Error if already vorkomma full
                                        strKey = ""
                                    End If
                                End If
                            Else
                                'Cursor right of Komma: error if Nachkommastellen already full
                                If Len(Mid(txtValue.Text, InStr(txtValue.Text, strDecimalSep) + 1)) >= intLenDecimals Then strKey = ""
                            End If
                        End If
                    End If
                ' "S" and space end here outside coordinate mode, so their buttons only take
                ' effect in coordinate mode.
                Case Else
                    'Illegal sign
                    strKey = ""
            End Select
        End If
        If strKey <> "" Then
            ' The cursor moves past the inserted character, so consecutive keys come out in order.
            intSel = txtValue.SelectionStart + 1
            If txtValue.SelectionStart = 0 Then
                strLeft = ""
            Else
                strLeft = Strings.Left(txtValue.Text, txtValue.SelectionStart)
            End If
            If Len(txtValue.Text) = txtValue.SelectionStart Then
                strRight = ""
            Else
                strRight = Mid(txtValue.Text, txtValue.SelectionStart + 1)
            End If
            txtValue.Text = strLeft & strKey & strRight
            txtValue.SelectionStart = intSel
        End If
        txtValue.Focus()
    End Sub

    Private Sub FormNum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Select text with focus
        txtValue.SelectionStart = Len(txtValue.Text)
        txtValue.Focus()
    End Sub

    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        If strFormat = "KOORDINATE" Then
            Dim MyProcess As New Process
            ' VB copies the ByRef result back into StartInfo.FileName, so the finder's path is set
            ' before Start. If neither exe exists, Start is skipped.
            If Path_Koordinate(MyProcess.StartInfo.FileName) Then
                MyProcess.Start()
            End If
            MyProcess.Dispose()
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If strFormat = "KOORDINATE" Then
            If IO.File.Exists("\GPSpunkte.txt") Then
                'Aktuelle Koordinaten laden
                Dim objStreamReader As New System.IO.StreamReader("\GPSpunkte.txt"), _
                    strBuffer As String, strLine As String, strValues() As String, intI As Integer, _
                    intCurrent As Integer
                strBuffer = ""
                strLine = ""
                ' Reads to the end and keeps only the last line. An empty file leaves strLine
                ' empty.
                While strBuffer IsNot Nothing
                    strBuffer = objStreamReader.ReadLine()
                    If strBuffer IsNot Nothing Then
                        strLine = strBuffer
                    End If
                End While
                objStreamReader.Close()
                strValues = Split(strLine, ",")
                intCurrent = -1
                ' Empty fields are compacted out, e.g. "a,,b" becomes "a","b". With fewer than two
                ' non-empty fields in the last line the value stays as it is.
                For intI = 0 To strValues.Length - 1
                    If strValues(intI) <> "" Then
                        intCurrent = intCurrent + 1
                        strValues(intCurrent) = strValues(intI)
                    End If
                Next intI
                ReDim Preserve strValues(intCurrent)
                ' The second field comes first, joined to the first by "-".
                If intCurrent >= 1 Then txtValue.Text = strValues(1) & "-" & strValues(0)
            End If
        End If
        txtValue.Focus()
    End Sub

    Private Function Path_Koordinate(ByRef strPath As String) As Boolean
        ' The two install folders are tried in this order. If neither holds the exe, strPath is
        ' set to "".
        If IO.File.Exists("\Program Files\KooFind\KooFind.exe") Then
            strPath = "\Program Files\KooFind\KooFind.exe"
            Return True
        ElseIf IO.File.Exists("\Programme\KooFind\Koofind.exe") Then
            strPath = "\Programme\KooFind\Koofind.exe"
            Return True
        Else
            strPath = ""
            Return False
        End If
    End Function

    Private Sub ButtonS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonS.Click
        PressKey("S")
    End Sub

    Private Sub ButtonSPACE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSPACE.Click
        PressKey(" ")
    End Sub
End Class
