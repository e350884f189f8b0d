Imports System.IO

''' <summary>
''' Each test calls zalreRex.Form.Run directly and lets Bediener answer the dialog it shows; Run's
''' result is compared as an Integer against eReturn.
''' </summary>
Public Class FormTests
    <Fact>
    Public Sub TextStep_TakesTypedTextAndWeiterMovesOn()
        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Firma"
        Dim r As Integer
        Using New Bediener(Sub(f)
                               ' Tippe sends real keystrokes through xdotool, so the typed text
                               ' goes down the keyboard path of txtValue instead of being set as
                               ' Text.
                               Bediener.Tippe(f, "txtValue", "F01")
                               Bediener.Klick(f, "btnWeiter")
                           End Sub)
            r = frm.Run
        End Using
        Assert.Equal(CInt(zalreRex.eReturn.Enter), r)
        Assert.Equal("F01", frm.Value)
    End Sub

    <Fact>
    Public Sub TextStep_ZuruckReturnsPageUpAndRequiredKeepsTheDialogOpen()
        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Firma"
        frm.Value = "alt"
        Using New Bediener(Bediener.Eingabe("neu", "btnZuruck"))
            ' Zurück returns PageUp and drops the typed text, so Value stays "alt".
            Assert.Equal(CInt(zalreRex.eReturn.PageUp), frm.Run)
        End Using
        Assert.Equal("alt", frm.Value)

        frm.Caption = "Firma"
        frm.Require = True
        ' Two steps are queued because an empty Weiter on a required field does not end Run;
        ' Bediener's Dispose fails the test unless both steps were used.
        Using New Bediener(Bediener.Eingabe(""), Bediener.Eingabe("F02"))
            Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
        End Using
        Assert.Equal("F02", frm.Value)
    End Sub

    <Fact>
    Public Sub TextStep_HelpListPreselectsByTextAndFillsThePickedRow()
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("HOLZSORTE")
        dt.Columns.Add("HOLZSORTE")
        dt.Columns.Add("BEZEICHNUNG")
        dt.Rows.Add("FI", "Fichte")
        dt.Rows.Add("KI", "Kiefer")
        dt.Rows.Add("BU", "Buche")
        Dim xml As String = Path.Combine(Path.GetTempPath, "HOLZSORTE.xml")
        ds.WriteXml(xml, XmlWriteMode.WriteSchema)

        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Holzsorte"
        frm.Require = True
        frm.HelpXML = xml
        Dim sichtbar As Boolean, gewaehlt As String = ""
        Using New Bediener(Sub(f)
                               sichtbar = Bediener.Ctl(f, "btnList").Visible
                               ' The lowercase "ki" still preselects the KI row, as asserted
                               ' below.
                               Bediener.Ctl(f, "txtValue").Text = "ki"
                               Bediener.Klick(f, "btnList")
                           End Sub,
                           Sub(f)
                               Dim lv As ListView = Bediener.Ctl(f, "ListView1")
                               gewaehlt = lv.SelectedItems(0).Text
                               ' Row 1 is deselected by hand because the ListView can hold several
                               ' selected rows; Weiter then fills Value with the code of the
                               ' picked row, "BU".
                               lv.Items(2).Selected = True
                               lv.Items(1).Selected = False
                               Bediener.Klick(f, "btnWeiter")
                           End Sub)
            Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
        End Using
        ' The temporary file is deleted before the asserts, so a failing assert does not leave it
        ' behind.
        File.Delete(xml)
        Assert.True(sichtbar)
        Assert.Equal("KI", gewaehlt)
        Assert.Equal("BU", frm.Value)
    End Sub

    ''' <summary>Clicks the keypad keys and returns what txtValue shows after each.</summary>
    Private Shared Function Tasten(ByVal Format As String, ByVal ParamArray Keys() As String) As String()
        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Zahl"
        frm.ValueFormat = Format
        Dim shown As New List(Of String)
        ' All keys are clicked inside one dialog step, noting txtValue after each; the last text
        ' shown must equal the Value that Run leaves.
        Using New Bediener(Sub(f)
                               For Each k As String In Keys
                                   Bediener.Klick(f, k)
                                   shown.Add(Bediener.Ctl(f, "txtValue").Text)
                               Next
                               Bediener.Klick(f, "btnWeiter")
                           End Sub)
            Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
        End Using
        Assert.Equal(shown(shown.Count - 1), frm.Value)
        Return shown.ToArray
    End Function

    <Fact>
    Public Sub Keypad_IntegerFormatTakesTenDigitsAndNoSeparatorOrMinus()
        Dim shown() As String = Tasten("#########0", "Button11", "Button12", "Button1", "Button2", "Button3", "Button4", "Button5",
                                       "Button6", "Button7", "Button8", "Button9", "Button10", "Button1")
        Assert.Equal("", shown(1))
        Assert.Equal("1234567890", shown(shown.Length - 1))
    End Sub

    <Fact>
    Public Sub Keypad_DecimalFormatGetsALeadingZeroOneSeparatorAndTwoDecimals()
        Dim sep As String = Mid(Format(0, "0.0"), 2, 1)
        ' Traced: Button12 on an empty field gives "0" plus the separator, Button1 gives "0,1", a
        ' second Button12 is ignored, Button2 gives "0,12", and Button3 is refused after two
        ' decimals.
        Dim shown() As String = Tasten("#########0.00", "Button12", "Button1", "Button12", "Button2", "Button3")
        Assert.Equal("0" & sep, shown(0))
        Assert.Equal("0" & sep & "1", shown(2))
        Assert.Equal("0" & sep & "12", shown(4))
    End Sub

    <Fact>
    Public Sub Keypad_MinusOnlyAtTheStart()
        ' Traced: Button11 at the start gives "-", then 1, 2, 3 give "-123", Button4 is refused as
        ' a fourth digit, and a later Button11 changes nothing.
        Dim shown() As String = Tasten("-000", "Button11", "Button1", "Button2", "Button3", "Button4", "Button11")
        Assert.Equal("-", shown(0))
        Assert.Equal("-123", shown(5))
        ' A minus after a digit is ignored, so "1" stays "1".
        Assert.Equal("1", Tasten("-000", "Button1", "Button11")(1))
    End Sub

    <Fact>
    Public Sub Keypad_NegativeDecimalTakesAWholeDigitLeftOfTheSeparator()
        Dim sep As String = Mid(Format(0, "0.0"), 2, 1)
        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Zahl"
        frm.ValueFormat = "-00.0"
        frm.Value = "-1" & sep & "3"
        Using New Bediener(Sub(f)
                               ' The caret goes after "-1", so Button2 inserts a second whole
                               ' digit ("-12,3") and Button3 is refused once both whole places are
                               ' full.
                               CType(Bediener.Ctl(f, "txtValue"), TextBox).SelectionStart = 2
                               Bediener.Klick(f, "Button2")
                               Bediener.Klick(f, "Button3")
                               Bediener.Klick(f, "btnWeiter")
                           End Sub)
            Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
        End Using
        Assert.Equal("-12" & sep & "3", frm.Value)
    End Sub

    <Fact>
    Public Sub List_PreselectsTheRowWhoseIndexIsTheValue()
        Dim dt As New DataTable
        dt.Columns.Add("POLTER")
        dt.Rows.Add("2")
        dt.Rows.Add("0")
        dt.Rows.Add("1")
        Dim frm As New zalreRex.Form("Test")
        frm.Caption = "Ändern"
        frm.ValueFormat = "LIST"
        frm.HelpTable = dt
        ' The value is a row index: index 2 is the row whose POLTER is "1", and Value stays "2"
        ' after Weiter.
        frm.Value = "2"
        Dim gewaehlt As String = ""
        Using New Bediener(Sub(f)
                               gewaehlt = CType(Bediener.Ctl(f, "ListView1"), ListView).SelectedItems(0).Text
                               Bediener.Klick(f, "btnWeiter")
                           End Sub)
            Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
        End Using
        Assert.Equal("1", gewaehlt)
        Assert.Equal("2", frm.Value)
    End Sub

    <Fact>
    Public Sub Boolean_OnlyOneSelectsTheSecondChoice()
        For Each v As String In New String() {"1", "0", "x"}
            Dim frm As New zalreRex.Form("Test")
            frm.Caption = "Modus" & vbTab & "%" & vbTab & "Stk"
            frm.ValueFormat = "BOOLEAN"
            frm.Value = v
            Dim zweite As Boolean
            Using New Bediener(Sub(f)
                                   zweite = CType(Bediener.Ctl(f, "RB1"), RadioButton).Checked
                                   Bediener.Klick(f, "btnWeiter")
                               End Sub)
                Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
            End Using
            ' Only the value "1" checks RB1; "0" and "x" leave it unchecked, and Value comes back
            ' as "0" for both.
            Assert.Equal(v = "1", zweite)
            Assert.Equal(If(v = "1", "1", "0"), frm.Value)
        Next
    End Sub
End Class
