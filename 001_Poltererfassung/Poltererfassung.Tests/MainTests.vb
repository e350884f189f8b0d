Imports System.IO

''' <summary>
''' Drives Main through its own buttons on data laid beside Poltererfassung.exe the way
''' "Tabellen laden" leaves it, with the stand-in service's files.
''' </summary>
Public Class MainTests
    ''' <summary>
    ''' Folder of the Poltererfassung assembly; the tests lay the lookup tables and
    ''' Poltererfassung.xml here and read the saved piles back from here.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.GetDirectoryName(GetType(Poltererfassung.Main).Assembly.Location)
    ''' <summary>
    ''' Subfolder with the source tables and the OUT and DEFAULTVALUE templates; Dienst also hands
    ''' it to the service as its data folder, so the service's UPLOAD.xml lands here too.
    ''' </summary>
    Private Shared ReadOnly Daten As String = Path.Combine(Dir, "Daten")
    ''' <summary>
    ''' Decimal separator of the current culture: Format(0, "0.0") gives "0.0" or "0,0", and its
    ''' second character is the separator, so expected texts such as "10" &amp; Sep &amp; "50" match
    ''' whatever culture the form formats in.
    ''' </summary>
    Private Shared ReadOnly Sep As String = Mid(Format(0, "0.0"), 2, 1)

    ''' <summary>
    ''' xUnit makes a new instance for each test, so these deletes give every test a start without
    ''' files from an earlier test; File.Delete raises no error for a file that is not there.
    ''' </summary>
    Public Sub New()
        ' UPLOAD.xml sits under Daten because the service writes it there; deleting it means the
        ' upload test sees only the piles of its own run.
        For Each f As String In New String() {"Poltererfassung.xml", "FIRMA.xml", "GKL.xml", "HOLZSORTE.xml", "F01ADR_WALD.xml", Path.Combine("Daten", "UPLOAD.xml")}
            File.Delete(Path.Combine(Dir, f))
        Next
    End Sub

    ''' <summary>Lays the lookup files and Poltererfassung.xml with OUT, DEFAULTVALUE and the piles given as FIRMA, HOLZSORTE, STUCK, KUBATUR.</summary>
    Private Shared Function Lege(ByVal ParamArray Polter()() As Object) As DataSet
        ' File.Copy without overwrite throws when the target exists, which is why the constructor
        ' must have deleted these files first.
        For Each f As String In New String() {"FIRMA.xml", "GKL.xml", "HOLZSORTE.xml", "F01ADR_WALD.xml"}
            File.Copy(Path.Combine(Daten, f), Path.Combine(Dir, f))
        Next
        Dim ds As New DataSet
        ' Both reads go into the same DataSet, so the file written below holds the OUT and
        ' DEFAULTVALUE tables with their schemas.
        ds.ReadXml(Path.Combine(Daten, "OUT.xml"), XmlReadMode.ReadSchema)
        ds.ReadXml(Path.Combine(Daten, "DEFAULTVALUE.xml"), XmlReadMode.ReadSchema)
        ' Each pile array is read by position: FIRMA, HOLZSORTE, STUCK, KUBATUR; every other
        ' column keeps what NewRow gives it.
        For Each p() As Object In Polter
            Dim r As DataRow = ds.Tables("OUT").NewRow
            r("FIRMA") = p(0)
            r("HOLZSORTE") = p(1)
            r("STUCK") = p(2)
            r("KUBATUR") = p(3)
            ds.Tables("OUT").Rows.Add(r)
        Next
        ' WriteSchema keeps the column types, so the typed asserts on STUCK and KUBATUR in the
        ' tests hold after Main saves and Gespeichert reads back.
        ds.WriteXml(Path.Combine(Dir, "Poltererfassung.xml"), XmlWriteMode.WriteSchema)
        ' The DataSet is returned so a test can change a column's schema and write the file again
        ' before Main is opened.
        Return ds
    End Function

    ''' <summary>
    ''' Rereads the file from disk, so the asserts see what Main saved and not any table in memory.
    ''' </summary>
    Private Shared Function Gespeichert() As DataTable
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Dir, "Poltererfassung.xml"), XmlReadMode.ReadSchema)
        Return ds.Tables("OUT")
    End Function

    ''' <summary>
    ''' Show rather than ShowDialog lets the test go on; DoEvents handles pending window messages
    ''' before the first button is clicked.
    ''' </summary>
    Private Shared Function Oeffne() As Poltererfassung.Main
        Dim m As New Poltererfassung.Main
        m.Show()
        Application.DoEvents()
        Return m
    End Function

    ''' <summary>Notes what the field shows, enters Value (Nothing keeps it) and clicks Button.</summary>
    Private Shared Function Feld(ByVal Gezeigt As List(Of String), ByVal Value As String, Optional ByVal Button As String = "btnWeiter") As Action(Of Form)
        Return Sub(f)
                   Gezeigt.Add(Bediener.Ctl(f, "txtValue").Text)
                   If Value IsNot Nothing Then Bediener.Ctl(f, "txtValue").Text = Value
                   Bediener.Klick(f, Button)
               End Sub
    End Function

    ''' <summary>Notes the list's rows, selects row Zeile (-1: none, Nothing: as shown) and clicks Button.</summary>
    Private Shared Function Liste(ByVal Gezeigt As List(Of String), ByVal Button As String, Optional ByVal Zeile As Integer? = Nothing) As Action(Of Form)
        Return Sub(f)
                   Dim lv As ListView = Bediener.Ctl(f, "ListView1")
                   For Each item As ListViewItem In lv.Items
                       Gezeigt.Add(item.Text)
                   Next
                   If Zeile.HasValue Then
                       ' ListView allows several selected rows by default, so the preselected row
                       ' is cleared first, or it would stay selected beside the chosen one.
                       lv.SelectedItems.Clear()
                       If Zeile.Value >= 0 Then lv.Items(Zeile.Value).Selected = True
                   End If
                   Bediener.Klick(f, Button)
               End Sub
    End Function

    ''' <summary>Notes a message box's text and closes it.</summary>
    Private Shared Function Meldung(ByVal Gezeigt As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   ' The message box's text sits in a private field read by reflection; on a form
                   ' without that field GetField returns Nothing, the step throws, and Bediener
                   ' records the error so its Dispose fails the test.
                   Gezeigt.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                   ' Closing the message box lets the flow that showed it go on to the next
                   ' dialog.
                   f.Close()
               End Sub
    End Function

    <Fact>
    Public Sub PolterErfassen_NewPileThroughEveryFieldThenASecondOne()
        Lege()
        Dim m As Poltererfassung.Main = Oeffne()
        Dim g As New List(Of String), summary As New List(Of String)
        ' Bediener runs one step for each modal dialog in the order they open: Firma, Holzsorte,
        ' Waldbesitzer, coordinate, Stück, Kubatur, Güteklasse, then the summary list.
        Using New Bediener(Feld(g, Nothing), Feld(g, Nothing), Feld(g, Nothing), Feld(g, "5429193.196-3536581.380"),
                           Feld(g, "12"), Feld(g, "10" & Sep & "5"), Feld(g, "A"), Liste(summary, "btnWeiter"))
            ' Klick returns only when the whole dialog chain has ended; the steps run meanwhile
            ' from Bediener's timer inside the modal loops.
            Bediener.Klick(m, "btnNew")
        End Using
        ' The first three fields open prefilled and the rest empty.
        Assert.Equal(New String() {"F01", "FI", "W100", "", "", "", ""}, g.ToArray)
        ' The typed "X-Y" coordinate is split at "-" into X and Y, and "10,5" comes back as
        ' "10,50": two decimals in the culture's separator.
        Assert.Equal(New String() {"Firma:F01 Forstbetrieb Musterwald", "Holzsorte:FI Fichte", "Waldbesitzer:W100 Gemeindewald Musterdorf",
                                   "Koordinate X:5429193.196", "Koordinate Y:3536581.380", "Stück:12", "Kubatur:10" & Sep & "50", "Güteklasse:A Güteklasse A"}, summary.ToArray)
        Dim out As DataTable = Gespeichert()
        Assert.Equal(1, out.Rows.Count)
        ' KUBATUR is saved as the number 10.5, not as the typed text.
        Assert.Equal(10.5, out.Rows(0)("KUBATUR"))

        g.Clear()
        Using New Bediener(Feld(g, Nothing), Feld(g, "KI"), Feld(g, Nothing), Feld(g, Nothing),
                           Feld(g, "8"), Feld(g, "4"), Feld(g, Nothing), Liste(summary, "btnWeiter"))
            Bediener.Klick(m, "btnNew")
        End Using
        ' In the second pile the coordinate and Güteklasse come prefilled from the pile before,
        ' while Stück and Kubatur start empty again.
        Assert.Equal(New String() {"F01", "FI", "W100", "5429193.196-3536581.380", "", "", "A"}, g.ToArray)
        out = Gespeichert()
        Assert.Equal(2, out.Rows.Count)
        ' The new pile is appended as row 1 after the first.
        Assert.Equal("KI", out.Rows(1)("HOLZSORTE"))
        Assert.Equal(8, out.Rows(1)("STUCK"))
        m.Close()
    End Sub

    <Fact>
    Public Sub PolterErfassen_WithoutAFirmaFileAnOptionalFirmaStaysEmptyUpToTheSummary()
        Dim ds As DataSet = Lege()
        ' The FIRMA column is made nullable and the file written again before Main opens, so Firma
        ' is optional; with FIRMA.xml gone the field then shows empty, the summary shows "Firma:"
        ' and DBNull is saved.
        ds.Tables("OUT").Columns("FIRMA").AllowDBNull = True
        ds.WriteXml(Path.Combine(Dir, "Poltererfassung.xml"), XmlWriteMode.WriteSchema)
        File.Delete(Path.Combine(Dir, "FIRMA.xml"))
        Dim m As Poltererfassung.Main = Oeffne()
        Dim g As New List(Of String), summary As New List(Of String)
        Using New Bediener(Feld(g, Nothing), Feld(g, Nothing), Feld(g, Nothing), Feld(g, Nothing),
                           Feld(g, "12"), Feld(g, "3"), Feld(g, Nothing), Liste(summary, "btnWeiter"))
            Bediener.Klick(m, "btnNew")
        End Using
        Assert.Equal("", g(0))
        Assert.Equal("Firma:", summary(0))
        Assert.True(IsDBNull(Gespeichert().Rows(0)("FIRMA")))
        m.Close()
    End Sub

    <Fact>
    Public Sub Summary_MarksAnEmptyRequiredFieldAndRefusesWeiterAndTeile()
        ' A required coordinate typed without "-" is cleared, and reaches the summary empty.
        Dim ds As DataSet = Lege()
        ' Requiredness follows the column's AllowDBNull, so this makes KOORDINATE_X a required
        ' field.
        ds.Tables("OUT").Columns("KOORDINATE_X").AllowDBNull = False
        ds.WriteXml(Path.Combine(Dir, "Poltererfassung.xml"), XmlWriteMode.WriteSchema)
        Dim m As Poltererfassung.Main = Oeffne()
        Dim g As New List(Of String), summary As New List(Of String), msg As New List(Of String)
        ' After the marked summary, Weiter and Teile are both refused with a message; Zurück goes
        ' back through Güteklasse, Kubatur and Stück to the coordinate, a full "X-Y" is entered,
        ' and Weiter runs forward through the other three fields to the summary, which then
        ' accepts.
        Using New Bediener(Feld(g, Nothing), Feld(g, Nothing), Feld(g, Nothing), Feld(g, "5429193"),
                           Feld(g, "12"), Feld(g, "3"), Feld(g, "Z"),
                           Liste(summary, "btnWeiter"), Meldung(msg), Liste(New List(Of String), "btnTeil"), Meldung(msg),
                           Liste(New List(Of String), "btnZuruck"), Feld(g, Nothing, "btnZuruck"), Feld(g, Nothing, "btnZuruck"),
                           Feld(g, Nothing, "btnZuruck"), Feld(g, "5429193-3536581"), Feld(g, Nothing), Feld(g, Nothing), Feld(g, Nothing),
                           Liste(New List(Of String), "btnWeiter"))
            Bediener.Klick(m, "btnNew")
        End Using
        Assert.Contains("Koordinate X:???", summary)
        ' An unknown Güteklasse is marked with "???" but the pile is still saved, since only the
        ' empty required field refused the summary.
        Assert.Contains("Güteklasse:Z ???", summary)
        ' The Weiter click and the Teile click each give the same message, naming the empty
        ' required field.
        Assert.Equal(New String() {"Koordinate X:???", "Koordinate X:???"}, msg.ToArray)
        Dim out As DataTable = Gespeichert()
        Assert.Equal(1, out.Rows.Count)
        ' A coordinate without decimals is saved as text just as typed.
        Assert.Equal("5429193", out.Rows(0)("KOORDINATE_X"))
        Assert.Equal("3536581", out.Rows(0)("KOORDINATE_Y"))
        m.Close()
    End Sub

    ''' <summary>Opens Ändern, picks Detail for the first pile and Teile there, then leaves the list.</summary>
    Private Shared Function Teile(ByVal ParamArray Schritte() As Action(Of Form)) As DataTable
        ' Order of the dialogs: the Ändern list keeps its preselected first pile, the summary is
        ' left by Teile, the caller's steps answer the Teile dialogs, and the last list step
        ' leaves the Ändern list.
        Dim m As Poltererfassung.Main = Oeffne()
        Dim alle As New List(Of Action(Of Form))
        alle.Add(Liste(New List(Of String), "btnZuruck"))
        alle.Add(Liste(New List(Of String), "btnTeil"))
        alle.AddRange(Schritte)
        ' Index -1 clears the selection, so Weiter leaves the list instead of opening a pile
        ' again.
        alle.Add(Liste(New List(Of String), "btnWeiter", -1))
        Using New Bediener(alle.ToArray)
            Bediener.Klick(m, "btnUpdate")
        End Using
        m.Close()
        Return Gespeichert()
    End Function

    Private Shared Sub AssertTeil(ByVal r As DataRow, ByVal Gkl As String, ByVal Stk As Integer, ByVal Kub As Double)
        ' Both sides are compared as object arrays, so the types must match too: Integer for Stück
        ' and Double for Kubatur; Firma is "F01" because every pile in these tests has it.
        Assert.Equal(New Object() {"F01", Gkl, Stk, Kub}, New Object() {r("FIRMA"), r("GKL"), r("STUCK"), r("KUBATUR")})
    End Sub

    <Fact>
    Public Sub Teile_PercentMode_LastClassTakesWhatIsLeft()
        Lege(New Object() {"F01", "FI", 9, 10.0})
        Dim captions As New List(Of String)
        Dim out As DataTable = Teile(Sub(f)
                                         ' RB0 is checked when the dialog opens, so percent mode
                                         ' is the default.
                                         Assert.True(CType(Bediener.Ctl(f, "RB0"), RadioButton).Checked)
                                         Bediener.Klick(f, "btnWeiter")
                                     End Sub,
                                     Sub(f)
                                         captions.Add(Bediener.Ctl(f, "lblValue").Text)
                                         Bediener.Eingabe("30")(f)
                                     End Sub,
                                     Sub(f)
                                         captions.Add(Bediener.Ctl(f, "lblValue").Text)
                                         Bediener.Eingabe("70")(f)
                                     End Sub)
        ' Each class caption shows the percent still open: 100% before A, 70% once A took 30.
        Assert.Equal(New String() {"A   (100%)", "B   (70%)"}, captions.ToArray)
        Assert.Equal(2, out.Rows.Count)
        ' 30% of 9 pieces is 2.7, saved as 3; 30% of 10.0 is 3.0.
        AssertTeil(out.Rows(0), "A", 3, 3.0)
        ' B, the last class, takes what is left: 9 - 3 = 6 pieces and 10.0 - 3.0 = 7.0.
        AssertTeil(out.Rows(1), "B", 6, 7.0)
    End Sub

    <Fact>
    Public Sub Teile_PieceMode_LastClassTakesWhatIsLeftAndAWrongSumIsRefused()
        Lege(New Object() {"F01", "FI", 10, 5.0})
        Dim g As New List(Of String), msg As New List(Of String)
        Dim out As DataTable = Teile(Sub(f)
                                         ' RB1 switches to piece mode, where each class is typed
                                         ' as a count of pieces.
                                         CType(Bediener.Ctl(f, "RB1"), RadioButton).Checked = True
                                         Bediener.Klick(f, "btnWeiter")
                                     End Sub,
                                     Feld(g, "3"), Feld(g, "6"), Feld(g, ""), Meldung(msg), Feld(g, Nothing, "btnZuruck"), Feld(g, "7"))
        Assert.Equal(New String() {"Summe ist 10 Stk !"}, msg.ToArray)
        Assert.Equal(New String() {"", "", "", "", "6"}, g.ToArray)
        Assert.Equal(2, out.Rows.Count)
        ' Kubatur is split by pieces: 5.0 × 3/10 = 1.5 and 5.0 × 7/10 = 3.5; the empty class gets
        ' no row.
        AssertTeil(out.Rows(0), "A", 3, 1.5)
        AssertTeil(out.Rows(1), "B", 7, 3.5)
    End Sub

    <Fact>
    Public Sub Aendern_ChangesAPileFromTheList()
        Lege(New Object() {"F01", "FI", 9, 10.0}, New Object() {"F01", "BU", 4, 2.0})
        Dim m As Poltererfassung.Main = Oeffne()
        Dim g As New List(Of String), liste1 As New List(Of String)
        ' Row 1 of the list (the BU pile) is opened, Holzsorte is changed to EI and Stück to 5;
        ' the other fields keep what they show.
        Using New Bediener(Liste(liste1, "btnWeiter", 1), Feld(g, Nothing), Feld(g, "EI"), Feld(g, Nothing), Feld(g, Nothing),
                           Feld(g, "5"), Feld(g, Nothing), Feld(g, Nothing), Liste(New List(Of String), "btnWeiter"),
                           Liste(New List(Of String), "btnWeiter", -1))
            Bediener.Klick(m, "btnUpdate")
        End Using
        Assert.Equal(New String() {"F01", "F01"}, liste1.ToArray)
        ' The fields open with the pile's values, Kubatur 2.0 shown as "2,00" in the culture's
        ' separator; the coordinate and Güteklasse are empty because Lege laid no values for them.
        Assert.Equal(New String() {"F01", "BU", "", "", "4", "2" & Sep & "00", ""}, g.ToArray)
        Dim out As DataTable = Gespeichert()
        Assert.Equal("EI", out.Rows(1)("HOLZSORTE"))
        Assert.Equal(5, out.Rows(1)("STUCK"))
        ' The changed pile is changed in place in row 1, and row 0 stays as it was.
        Assert.Equal("FI", out.Rows(0)("HOLZSORTE"))
        m.Close()
    End Sub

    <Fact>
    Public Sub Loeschen_RemovesAPileAndSaves()
        Lege(New Object() {"F01", "FI", 9, 10.0}, New Object() {"F01", "BU", 4, 2.0})
        Dim m As Poltererfassung.Main = Oeffne()
        ' Row 0 is picked for deletion, and the list that follows is left with Zurück.
        Using New Bediener(Liste(New List(Of String), "btnWeiter", 0), Liste(New List(Of String), "btnZuruck"))
            Bediener.Klick(m, "btnDelete")
        End Using
        Dim out As DataTable = Gespeichert()
        Assert.Equal(1, out.Rows.Count)
        Assert.Equal("BU", out.Rows(0)("HOLZSORTE"))
        m.Close()
    End Sub

    <Fact>
    Public Sub Ende_ClosesTheWindow()
        Dim m As Poltererfassung.Main = Oeffne()
        Bediener.Klick(m, "btnClose")
        ' A form opened with Show is disposed when it closes, so IsDisposed shows the window
        ' really closed.
        Assert.True(m.IsDisposed)
    End Sub
    ''' <summary>Types the settings into Einstellungen and clicks Button.</summary>
    Private Shared Function Einstellungen(ByVal Benutzer As String, ByVal Passwort As String, ByVal Service As String, ByVal Button As String, Optional ByVal Gezeigt As List(Of String) = Nothing) As Action(Of Form)
        ' Notes each field's text before typing, in the order Benutzer, Passwort, Service; Nothing
        ' leaves a field as shown.
        Return Sub(f)
                   Dim felder() As String = {"txtBenutzer", "txtPasswort", "txtService"}, werte() As String = {Benutzer, Passwort, Service}
                   For i As Integer = 0 To 2
                       If Gezeigt IsNot Nothing Then Gezeigt.Add(Bediener.Ctl(f, felder(i)).Text)
                       If werte(i) IsNot Nothing Then Bediener.Ctl(f, felder(i)).Text = werte(i)
                   Next
                   Bediener.Klick(f, Button)
               End Sub
    End Function

    <Fact>
    Public Sub Einstellungen_AreStoredAndShownAfterARestart()
        Dim m As Poltererfassung.Main = Oeffne()
        ' With no lookup files in Dir, the four action buttons start disabled.
        For Each b As String In New String() {"btnNew", "btnUpdate", "btnDelete", "btnSend"}
            Assert.False(Bediener.Ctl(m, b).Enabled)
        Next
        Dim msg As New List(Of String)
        Using New Bediener(Einstellungen("anna", "", "http://127.0.0.1:1/MidetorNetService.asmx", "btnTabellen"), Meldung(msg))
            Bediener.Klick(m, "btnSettings")
        End Using
        ' An empty password makes Tabellen refuse with this message.
        Assert.Equal(New String() {"Username oder Password nicht eingestellt"}, msg.ToArray)
        Using New Bediener(Einstellungen(Nothing, "geheim", Nothing, "btnOK"))
            Bediener.Klick(m, "btnSettings")
        End Using
        m.Close()

        ' A new Main must read the settings from disk; the upload test lays them as an
        ' EINSTELLUNGEN table in Poltererfassung.xml.
        m = Oeffne()
        Dim g As New List(Of String)
        Using New Bediener(Einstellungen(Nothing, Nothing, Nothing, "btnOK", g))
            Bediener.Klick(m, "btnSettings")
        End Using
        ' The user name from the first dialog survived the refused Tabellen and the second dialog,
        ' in which only the password was typed.
        Assert.Equal(New String() {"anna", "geheim", "http://127.0.0.1:1/MidetorNetService.asmx"}, g.ToArray)
        m.Close()
    End Sub

    Private Shared Function Dienst(ByRef Url As String) As MidetorNetService.Server
        ' Binding to port 0 makes the system choose a free port; it is read and the listener
        ' released so the server can take that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Url = "http://127.0.0.1:" & port & "/MidetorNetService.asmx"
        ' The server gets Daten as its data folder, so it serves the lookup tables from there and
        ' writes UPLOAD.xml there.
        Dim s As New MidetorNetService.Server(port, Daten)
        s.Start()
        Return s
    End Function

    <Fact>
    Public Sub TabellenLaden_FromTheServiceWritesTheLookupFilesAndTurnsTheButtonsOn()
        Dim url As String = Nothing
        Dim s As MidetorNetService.Server = Dienst(url)
        Dim m As Poltererfassung.Main = Oeffne()
        Dim msg As New List(Of String)
        Using New Bediener(Einstellungen("foerster", "falsch", url, "btnTabellen"), Meldung(msg))
            Bediener.Klick(m, "btnSettings")
        End Using
        ' The wrong password wrote no lookup file.
        Assert.False(File.Exists(Path.Combine(Dir, "FIRMA.xml")))
        Using New Bediener(Einstellungen(Nothing, "geheim", Nothing, "btnTabellen"), Meldung(msg))
            Bediener.Klick(m, "btnSettings")
        End Using
        ' The server is stopped before the asserts, so a failing assert does not leave it
        ' listening.
        s.Stop()
        Assert.Equal(New String() {"Fehler: Nr.: 1: Benutzername oder Passwort falsch", "Synchronisation erfolgreich beendet!"}, msg.ToArray)
        For Each f As String In New String() {"FIRMA.xml", "GKL.xml", "HOLZSORTE.xml", "F01ADR_WALD.xml"}
            Assert.True(File.Exists(Path.Combine(Dir, f)), f)
        Next
        Assert.True(Bediener.Ctl(m, "btnNew").Enabled)
        ' After the load the OUT columns in Poltererfassung.xml carry captions, such as "Stück"
        ' for STUCK.
        Assert.Equal("Stück", Gespeichert().Columns("STUCK").Caption)
        m.Close()
    End Sub

    <Fact>
    Public Sub PolterSenden_HandsThePilesToTheServiceAndEmptiesTheList()
        Dim url As String = Nothing
        Dim s As MidetorNetService.Server = Dienst(url)
        Dim ds As DataSet = Lege(New Object() {"F01", "FI", 9, 10.0}, New Object() {"F01", "BU", 4, 2.0})
        ' The settings go into the same file as an EINSTELLUNGEN table, so sending needs no
        ' settings dialog.
        Dim e As DataTable = ds.Tables.Add("EINSTELLUNGEN")
        e.Columns.Add("BENUTZERNAME")
        e.Columns.Add("PASSWORT")
        e.Columns.Add("SERVICE")
        e.Rows.Add("foerster", "geheim", url)
        ds.WriteXml(Path.Combine(Dir, "Poltererfassung.xml"), XmlWriteMode.WriteSchema)
        Dim m As Poltererfassung.Main = Oeffne()
        Dim msg As New List(Of String)
        Using New Bediener(Meldung(msg))
            Bediener.Klick(m, "btnSend")
        End Using
        s.Stop()
        Assert.Equal(New String() {"Synchronisation erfolgreich beendet!"}, msg.ToArray)
        ' After a successful send the local pile list is saved empty.
        Assert.Equal(0, Gespeichert().Rows.Count)
        Dim kept As New DataSet
        kept.ReadXml(Path.Combine(Daten, "UPLOAD.xml"), XmlReadMode.ReadSchema)
        ' The service kept both piles in their order.
        Assert.Equal(2, kept.Tables("OUT").Rows.Count)
        Assert.Equal("BU", kept.Tables("OUT").Rows(1)("HOLZSORTE"))
        m.Close()
    End Sub
End Class
