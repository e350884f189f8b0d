' Keeps all data in one DataSet, stored as Poltererfassung.xml in the executable's folder. It
' holds an OUT table of records, one EINSTELLUNGEN settings row and optional DEFAULTVALUE rows.
' Records are created and edited one field at a time through the shared prompt frm, and the code
' returned by its Run (Enter, Tab, PageUp, PageDown, Esc) decides where input goes next. After the
' last field a detail list is shown, and a row can be split into one row per grade class listed in
' GKL.xml. Lookup lists are per-column XML files in the same folder, optionally prefixed with the
' value of the row's first column. Synchronisation sends the whole DataSet to a web service, which
' can replace OUT and DEFAULTVALUE and rewrite the lookup files.
Imports System.IO

Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows-Form-Designer generierter Code "

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts the message loop with the project's default instance of this form.
    ''' </summary>
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Main)
    End Sub

#End Region
    ''' <summary>
    ''' All application state; each change that should persist is written back through
    ''' SaveMyDataSet, which rewrites every table.
    ''' </summary>
    Private myDataSet As New DataSet
    ''' <summary>
    ''' Set in Main_Load to the executable's folder with a trailing backslash; every lookup and
    ''' state file name is built by plain concatenation onto it.
    ''' </summary>
    Private XML_Path As String
    ''' <summary>
    ''' A single prompt instance shared by every dialog, so each caller sets Caption, ValueFormat,
    ''' Value and the help source it needs before Run, because the previous caller's settings remain
    ''' on the object.
    ''' </summary>
    Private frm As New zalreRex.Form("Poltererfassung")

#Region "Button Neu"
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Nothing can be entered until an OUT table exists, either loaded from file or received
        ' from the service; -1 asks PolterRow for a new row.
        If Not myDataSet.Tables.Contains("OUT") Then Exit Sub
        PolterRow(-1)
    End Sub
    ''' <summary>
    ''' Walks the columns of OUT with index k, prompting for each one. For intRow -1 the new row is
    ''' only added to the table when it is finally stored. Otherwise dr is the table's own row, so
    ''' every accepted field changes it in memory at once, even if editing later ends with Esc. The
    ''' loop ends on Esc, when PageUp moves before the first column, or after the row is stored.
    ''' </summary>
    Private Sub PolterRow(ByVal intRow As Integer)
        Dim i As Integer, bolNew As Boolean, dr As DataRow
        Dim LookupDS As New DataSet
        bolNew = False
        If intRow = -1 Then
            bolNew = True
            dr = myDataSet.Tables("OUT").NewRow
            ' Only the first row of an empty table takes FIRMA from FIRMA.xml, and only when that
            ' file exists and holds exactly one row. General default values are applied too;
            ' DEFAULTVALUE rows that have a FIRMA are skipped.
            If myDataSet.Tables("OUT").Rows.Count = 0 Then
                If File.Exists(XML_Path & "FIRMA.xml") Then
                    LookupDS.ReadXml(XML_Path & "FIRMA.xml", XmlReadMode.ReadSchema)
                    If LookupDS.Tables(0).Rows.Count = 1 Then
                        dr("FIRMA") = LookupDS.Tables(0).Rows(0)(0).ToString
                    End If
                End If
                If myDataSet.Tables.Contains("DEFAULTVALUE") Then
                    With myDataSet.Tables("DEFAULTVALUE")
                        Dim r As DataRow
                        For i = 0 To .Rows.Count - 1
                            r = .Rows(i)
                            If r("FIRMA").ToString = "" And r("COLUMNNAME").ToString <> "" Then
                                If myDataSet.Tables("OUT").Columns.Contains(r("COLUMNNAME").ToString) Then
                                    dr(r("COLUMNNAME").ToString) = r("VALUE").ToString
                                End If
                            End If
                        Next
                    End With
                End If
            Else
                ' Each new row after the first starts with every String column copied from the
                ' last row, so a series of similar records needs only the changed values; numeric
                ' columns start empty.
                With myDataSet.Tables("OUT")
                    For i = 0 To .Columns.Count - 1
                        If .Columns(i).DataType.Name = "String" Then
                            dr(.Columns(i).ColumnName) = .Rows(.Rows.Count - 1)(.Columns(i).ColumnName)
                        End If
                    Next
                End With
            End If
        Else
            dr = myDataSet.Tables("OUT").Rows(intRow)
        End If

        Dim c As Integer, l As Integer, k As Integer
        Dim Col As DataColumn, ColName As String, dt As String
        k = 0
        ' k drops below zero only when PageUp is pressed on the first column, which ends the loop
        ' without storing a new row.
        Do While k >= 0
            Col = myDataSet.Tables("OUT").Columns(k)
            ColName = Col.ColumnName
            ' X and Y are edited together as one "X-Y" value, which assumes KOORDINATE_Y directly
            ' follows KOORDINATE_X. The text is split at the first hyphen: "3500 - 5400" stores X
            ' "3500" and Y "5400", "12-34-56" stores "12" and "34-56", and input without a hyphen
            ' clears both. On PageUp or Esc nothing is stored.
            If ColName = "KOORDINATE_X" Then
                frm.Caption = "Koordinate X-Y"
                frm.ValueFormat = "KOORDINATE"
                If dr("KOORDINATE_X").ToString = "" Or dr("KOORDINATE_Y").ToString = "" Then
                    frm.Value = ""
                Else
                    frm.Value = dr("KOORDINATE_X").ToString & "-" & dr("KOORDINATE_Y").ToString
                End If
                frm.Require = Not Col.AllowDBNull
                frm.HelpXML = ""
                c = frm.Run
                If c = zalreRex.eReturn.Enter Or c = zalreRex.eReturn.Tab Then
                    If InStr(frm.Value, "-") = 0 Then
                        dr("KOORDINATE_X") = System.DBNull.Value
                        dr("KOORDINATE_Y") = System.DBNull.Value
                    Else
                        dr("KOORDINATE_X") = Trim(Strings.Left(frm.Value, InStr(frm.Value, "-") - 1))
                        dr("KOORDINATE_Y") = Trim(Mid(frm.Value, InStr(frm.Value, "-") + 1))
                    End If
                End If
            Else
                frm.Caption = Col.Caption
                dt = Col.DataType.Name
                If dt = "String" Then
                    frm.ValueFormat = Space(0)
                    frm.Value = dr(k).ToString
                ElseIf dt = "Int32" Or dt = "Int16" Then
                    frm.ValueFormat = "#########0"
                    frm.Value = dr(k).ToString
                ElseIf dt = "Double" Then
                    frm.ValueFormat = "#########0.00"
                    If IsDBNull(dr(k)) Then
                        frm.Value = ""
                    Else
                        ' Doubles are shown with two decimals, so 12.5 appears as "12.50"; DBNull
                        ' shows as an empty field.
                        frm.Value = Format(dr(k), "0.00")
                    End If
                End If
                frm.Require = Not Col.AllowDBNull
                ' A shared file named after the column takes precedence over a per-company file
                ' prefixed with the first column's value. With dr(0) "A1" and column HOLZSORTE,
                ' HOLZSORTE.xml is tried before A1HOLZSORTE.xml.
                If File.Exists(XML_Path & Col.ColumnName & ".xml") Then
                    frm.HelpXML = XML_Path & Col.ColumnName & ".xml"
                ElseIf File.Exists(XML_Path & dr(0).ToString & Col.ColumnName & ".xml") Then
                    frm.HelpXML = XML_Path & dr(0).ToString & Col.ColumnName & ".xml"
                Else
                    frm.HelpXML = ""
                End If
                c = frm.Run
                If c = zalreRex.eReturn.Enter Or c = zalreRex.eReturn.Tab Then
                    ' Empty input becomes DBNull; anything else is assigned as text and the
                    ' DataRow converts it to the column type.
                    dr(k) = IIf(frm.Value = "", System.DBNull.Value, frm.Value)
                End If
                ' Once the first column of a new row has been answered, dr(0) identifies the
                ' company, so the listed address and contract columns are preset from the
                ' company-prefixed lookup file when it holds exactly one entry. This overwrites
                ' values copied from the previous row. Clearing bolNew makes it run once per new
                ' row.
                If bolNew And k = 0 Then
                    bolNew = False
                    For l = 1 To myDataSet.Tables("OUT").Columns.Count - 1
                        ColName = myDataSet.Tables("OUT").Columns(l).ColumnName
                        If ColName = "HOLZSORTE" Or ColName = "ADR_WALD" Or ColName = "ADR_EINSCH" Or ColName = "ADR_RUCK" Or ColName = "ADR_VORTRANS" Or ColName = "ADR_TRANS" Or ColName = "ADR_SA" Or ColName = "VERTR_WALD" Or ColName = "VERTR_EINSCH" Or ColName = "VERTR_RUCK" Or ColName = "VERTR_VORTRANS" Or ColName = "VERTR_TRANS" Or ColName = "VERTR_SA" Then
                            If File.Exists(XML_Path & dr(0).ToString & myDataSet.Tables("OUT").Columns(l).ColumnName & ".xml") Then
                                LookupDS = New DataSet
                                LookupDS.ReadXml(XML_Path & dr(0).ToString & myDataSet.Tables("OUT").Columns(l).ColumnName & ".xml", XmlReadMode.ReadSchema)
                                If LookupDS.Tables(0).Rows.Count = 1 Then
                                    dr(l) = LookupDS.Tables(0).Rows(0)(0).ToString
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            With myDataSet.Tables("OUT")
                ' Enter and Tab advance, by two on KOORDINATE_X so that Y is skipped. PageUp steps
                ' back and skips Y so it lands on X. Any other return code leaves k unchanged, so
                ' the same field is asked again.
                Select Case c
                    Case zalreRex.eReturn.Esc
                        Exit Do
                    Case zalreRex.eReturn.Enter, zalreRex.eReturn.Tab
                        k += IIf(.Columns(k).ColumnName = "KOORDINATE_X", 2, 1)
                    Case zalreRex.eReturn.PageUp
                        k -= 1
                        If k >= 0 Then
                            If .Columns(k).ColumnName = "KOORDINATE_Y" Then k -= 1
                        End If
                End Select
                ' The review step is reached after the last column or at once when Tab is pressed
                ' on any field.
                If k = .Columns.Count Or c = zalreRex.eReturn.Tab Then
                    Dim RetVal As Integer
                    RetVal = ListTeile(dr)
                    ' PageUp sends entry back to the field it came from, which is the last column
                    ' when entry came from the end. Any other return stores the row, and PageDown
                    ' also splits it into grade classes.
                    If RetVal = zalreRex.eReturn.PageUp Then
                        k -= 1
                    Else
                        If intRow = -1 Then
                            myDataSet.Tables("OUT").Rows.Add(dr)
                            ' The row is re-read as the table's last row, which is the one just
                            ' added, so Teile works on the stored row.
                            dr = myDataSet.Tables("OUT").Rows(myDataSet.Tables("OUT").Rows.Count - 1)
                        End If
                        If RetVal = zalreRex.eReturn.PageDown Then Teile(dr)
                        SaveMyDataSet()
                        Exit Do
                    End If
                End If
            End With
        Loop
    End Sub
    ''' <summary>
    ''' Splits a row into one row per grade class. First it asks whether shares are given in pieces
    ''' ("1") or in percent. It then asks for one share per class, showing what remains. Enter on
    ''' the last class is accepted only when the shares add up to STUCK or to 100. New rows copy
    ''' every other column, and the original row is removed. Callers save afterwards.
    ''' </summary>
    Private Sub Teile(ByRef dr As DataRow)
        ' A non-numeric or empty STUCK or KUBATUR counts as 0. With STUCK 0 the pieces/percent
        ' question is skipped, so strVal(0) stays empty and percent mode applies.
        Dim StkGesamt As Integer = IIf(IsNumeric(dr("STUCK").ToString), dr("STUCK").ToString, 0)
        Dim KubGesamt As Double = IIf(IsNumeric(dr("KUBATUR").ToString), dr("KUBATUR").ToString, 0)

        Dim cntSum As Integer = 0, cntKub As Double = 0, i As Integer, drTeil As DataRow
        Dim LookupDS As New DataSet

        ' The shared GKL.xml is tried first, then the company-prefixed one. Without either file
        ' the row is left unchanged. Only the first column of each class row is used.
        If File.Exists(XML_Path & "GKL.xml") Then
            LookupDS.ReadXml(XML_Path & "GKL.xml", XmlReadMode.ReadSchema)
        ElseIf File.Exists(XML_Path & dr(0).ToString & "GKL.xml") Then
            LookupDS.ReadXml(XML_Path & dr(0).ToString & "GKL.xml", XmlReadMode.ReadSchema)
        Else
            Exit Sub
        End If
        Dim dt As DataTable = LookupDS.Tables(0)
        ' strVal(0) holds the mode flag and strVal(n) the share for class row n-1, so the upper
        ' bound equals the number of classes.
        Dim strVal(dt.Rows.Count) As String
        ' Prompt position: 0 is the mode question and n is the n-th class. It starts at 0 as an
        ' unassigned Integer.
        Dim intStk As Integer


        Dim intTo As Integer
        Do
            Dim RetVal As Integer
            If intStk = 0 Then
                If StkGesamt = 0 Then
                    RetVal = zalreRex.eReturn.Enter
                Else
                    frm.Caption = dr.Table.Columns("GKL").Caption & vbTab & "%" & vbTab & "Stk"
                    frm.ValueFormat = "BOOLEAN"
                    frm.Value = strVal(intStk)
                    RetVal = frm.Run
                    If RetVal = zalreRex.eReturn.Enter Then strVal(0) = frm.Value
                End If
            Else
                ' cntSum is rebuilt from the entries before the current position on each pass, so
                ' going back and changing a value keeps the remainder right. The remainder is
                ' StkGesamt - cntSum in pieces mode and 100 - cntSum in percent mode.
                cntSum = 0
                For i = 1 To intStk - 1
                    cntSum += IIf(IsNumeric(strVal(i)), strVal(i), 0)
                Next i
                ' When nothing remains, the position is passed as if Enter had been pressed with
                ' an empty value, which also clears any earlier entry there. With 50 pieces split
                ' 30 and 20, every later class becomes empty.
                If IIf(strVal(0) = "1", StkGesamt - cntSum, 100 - cntSum) = 0 Then
                    RetVal = zalreRex.eReturn.Enter
                    frm.Value = ""
                Else
                    ' With 30 of 50 pieces assigned the caption ends in "(20/50 Stk)"; with 60
                    ' percent assigned it ends in "(40%)".
                    frm.Caption = dt.Rows(intStk - 1)(0).ToString & "   (" & IIf(strVal(0) = "1", StkGesamt - cntSum & "/" & StkGesamt & " Stk", 100 - cntSum & "%") & ")"
                    frm.ValueFormat = "#########0"
                    frm.Value = strVal(intStk)
                    RetVal = frm.Run
                End If
                If RetVal = zalreRex.eReturn.Enter Then
                    strVal(intStk) = frm.Value
                    ' After Enter cntSum includes the current entry, which the sum check below
                    ' relies on.
                    cntSum += CInt(IIf(IsNumeric(strVal(intStk)), strVal(intStk), 0))
                End If
            End If
            Select Case RetVal
                Case zalreRex.eReturn.PageUp
                    If intStk = 0 Then
                        Exit Sub
                    Else
                        intStk -= 1
                        If intStk = 0 Then
                            ' Going back to the mode question discards all class entries: the
                            ' array is shrunk to one element and regrown, so only strVal(0)
                            ' survives.
                            ReDim Preserve strVal(0)
                            ReDim Preserve strVal(dt.Rows.Count)
                        End If
                    End If
                Case zalreRex.eReturn.Esc
                    Exit Sub
                Case zalreRex.eReturn.Enter
                    ' The total is checked only at the last class. On a mismatch a message is
                    ' shown and the position stays, so the user can correct the entries.
                    If intStk = UBound(strVal) Then
                        If strVal(0) = "1" Then
                            If cntSum = StkGesamt Then GoTo Berechnung
                            MsgBox("Summe ist " & StkGesamt & " Stk !")
                        Else
                            If cntSum = 100 Then GoTo Berechnung
                            MsgBox("Summe ist " & cntSum & "%!")
                        End If
                    Else
                        intStk += 1
                    End If
            End Select
        Loop
' intTo is the last class with an entry. That part gets whatever remains of the totals instead of
' its own computed share, so the parts add up exactly despite rounding. Percent mode with 7 pieces
' and 30/70 gives 2 and then 5. Pieces mode with STUCK 50, KUBATUR 12.5 and shares 30/20 gives
' KUBATUR 7.50 and then 5.
Berechnung:
        Cursor.Current = Cursors.WaitCursor
        Cursor.Show()
        For intStk = 1 To UBound(strVal)
            If strVal(intStk) <> "" Then intTo = intStk
        Next intStk
        cntSum = StkGesamt
        cntKub = KubGesamt
        For intStk = 1 To intTo
            If strVal(intStk) <> "" Then
                drTeil = dr.Table.NewRow
                For i = 0 To dr.Table.Columns.Count - 1
                    Select Case dr.Table.Columns(i).ColumnName
                        Case "GKL"
                            drTeil(i) = dt.Rows(intStk - 1)(0)
                        Case "STUCK"
                            If intStk = intTo Then
                                drTeil(i) = cntSum
                            Else
                                If strVal(0) = "1" Then
                                    drTeil(i) = CInt(strVal(intStk))
                                    cntSum = cntSum - CInt(strVal(intStk))
                                Else
                                    drTeil(i) = Format(StkGesamt * CInt(strVal(intStk)) / 100, "0")
                                    cntSum = cntSum - Format(StkGesamt * CInt(strVal(intStk)) / 100, "0")
                                End If
                            End If
                        Case "KUBATUR"
                            If intStk = intTo Then
                                drTeil(i) = cntKub
                            Else
                                If strVal(0) = "1" Then
                                    drTeil(i) = Format(KubGesamt * CInt(strVal(intStk)) / StkGesamt, "0.00")
                                    cntKub = cntKub - Format(KubGesamt * CInt(strVal(intStk)) / StkGesamt, "0.00")
                                Else
                                    drTeil(i) = Format(KubGesamt * CInt(strVal(intStk)) / 100, "0.00")
                                    cntKub = cntKub - Format(KubGesamt * CInt(strVal(intStk)) / 100, "0.00")
                                End If
                            End If
                        Case Else
                            drTeil(i) = dr(i)
                    End Select
                Next i
                dr.Table.Rows.Add(drTeil)
            End If
        Next intStk
        ' The original is removed only after all parts have been added, so the row is replaced by
        ' its parts.
        myDataSet.Tables("OUT").Rows.Remove(dr)
        Cursor.Current = Cursors.Default
        Cursor.Show()
    End Sub
    ''' <summary>
    ''' Sends the whole DataSet, including the settings row with ACTION set, and handles the reply.
    ''' "TABELLE" replaces OUT and DEFAULTVALUE and writes every other returned table as a lookup
    ''' file named after the table. "UPLOAD" replaces OUT with the returned one. Nothing is
    ''' contacted unless both the user name and the password are set.
    ''' </summary>
    Public Sub CallWebService(ByVal Action As String)
        Dim ws As New WebReference.MidetorNetService
        ws.Url = myDataSet.Tables("EINSTELLUNGEN").Rows(0)("SERVICE").ToString

        lblStatus.Text = "Daten werden synchronisiert..."
        lblStatus.Refresh()
        Dim NetCred As New System.Net.NetworkCredential
        Dim path As String, scheme As String = ""
        Dim User As String = myDataSet.Tables("EINSTELLUNGEN").Rows(0)("BENUTZERNAME").ToString
        Dim Passwort As String = myDataSet.Tables("EINSTELLUNGEN").Rows(0)("PASSWORT").ToString
        myDataSet.Tables("EINSTELLUNGEN").Rows(0)("ACTION") = Action
        If User <> "" And Passwort <> "" Then
            NetCred.Password = ""
            NetCred.UserName = ""
            ws.Credentials = NetCred
            Dim ds As New DataSet
            Try
                Cursor.Current = Cursors.WaitCursor
                Cursor.Show()
                ds = ws.Poltererfassung(myDataSet)
                Cursor.Current = Cursors.Default
                Cursor.Show()
                lblStatus.Text = ""
                ' An empty reply, or an ERRORS row with an ID other than "0", leaves local data
                ' unchanged.
                If ds Is Nothing Then
                    MsgBox("Keine Daten importiert")
                ElseIf CheckWebServiceError(ds) = False Then
                    Cursor.Current = Cursors.WaitCursor
                    Cursor.Show()
                    If Action = "TABELLE" Then
                        lblStatus.Text = "Daten werden gespeichert..."
                        lblStatus.Refresh()
                        Dim i As Integer
                        For i = 0 To ds.Tables.Count - 1
                            Select Case ds.Tables(i).TableName
                                Case "ERRORS"
                                Case "EINSTELLUNGEN"
                                Case "OUT", "DEFAULTVALUE"
                                    ' The old table is removed first because a DataSet cannot hold
                                    ' two tables with the same name. A Copy is added because a
                                    ' DataTable can belong to only one DataSet.
                                    If myDataSet.Tables.Contains(ds.Tables(i).TableName) Then myDataSet.Tables.Remove(ds.Tables(i).TableName)
                                    myDataSet.Tables.Add(ds.Tables(i).Copy)
                                    SaveMyDataSet()
                                Case Else
                                    ' Files are written with their schema so that the
                                    ' ReadXml(ReadSchema) calls elsewhere restore them. A table
                                    ' whose file name would resolve outside XML_Path is not
                                    ' written.
                                    path = XML_Path & ds.Tables(i).TableName & ".xml"
                                    If IsInXmlFolder(path) Then
                                        If File.Exists(path) Then File.Delete(path)
                                        Dim sw As New StreamWriter(path)
                                        ds.Tables(i).WriteXml(sw, XmlWriteMode.WriteSchema)
                                        sw.Close()
                                    End If
                            End Select
                        Next i
                        ' Shared lookup files for OUT columns that the reply did not include are
                        ' deleted, so outdated lists are no longer offered. Company-prefixed files
                        ' are not touched by this loop.
                        For i = 0 To myDataSet.Tables("OUT").Columns.Count - 1
                            If Not ds.Tables.Contains(myDataSet.Tables("OUT").Columns(i).ColumnName) Then
                                path = XML_Path & myDataSet.Tables("OUT").Columns(i).ColumnName & ".xml"
                                If File.Exists(path) AndAlso IsInXmlFolder(path) Then File.Delete(path)
                            End If
                        Next i
                        lblStatus.Text = ""
                    ElseIf Action = "UPLOAD" Then
                        If ds.Tables.Contains("OUT") Then
                            If myDataSet.Tables.Contains("OUT") Then
                                myDataSet.Tables.Remove("OUT")
                            End If
                            myDataSet.Tables.Add(ds.Tables("OUT").Copy)
                            SaveMyDataSet()
                        End If
                    End If
                    Cursor.Current = Cursors.Default
                    Cursor.Show()
                    MsgBox("Synchronisation erfolgreich beendet!")
                End If
                ds.Dispose()
            Catch Err As Exception
                Cursor.Current = Cursors.Default
                Cursor.Show()
                lblStatus.Text = ""
                MsgBox("Übertragungsfehler: " & Err.Message)
            End Try
        Else
            MsgBox("Username oder Password nicht eingestellt")
        End If
        lblStatus.Text = ""
    End Sub
    ''' <summary>
    ''' Resolves both paths to full form and compares prefixes without regard to case. The appended
    ''' separator stops a sibling folder such as C:\App2 from matching C:\App. An empty XML_Path
    ''' stands for the current directory.
    ''' </summary>
    Private Function IsInXmlFolder(ByVal filePath As String) As Boolean
        Dim baseDir As String = Path.GetFullPath(If(XML_Path = "", ".", XML_Path))
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then baseDir &= Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(filePath)
        Return fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Returns True at the first ERRORS row whose ID is not "0" and shows only that row; a reply
    ''' without an ERRORS table counts as error-free.
    ''' </summary>
    Private Function CheckWebServiceError(ByVal ds As DataSet) As Boolean
        Dim bolErr As Boolean = False
        If ds.Tables.Contains("ERRORS") Then
            For Each dr As DataRow In ds.Tables("ERRORS").Rows
                If dr("ID").ToString <> "0" Then
                    MsgBox("Fehler: Nr.: " & dr("ID").ToString & ": " & dr("LONG").ToString)
                    bolErr = True
                    Exit For
                End If
            Next
        End If
        Return bolErr
    End Function
    ''' <summary>
    ''' New, update, delete and send all need OUT; settings and close are not changed here.
    ''' </summary>
    Private Sub EnableButtons()

        btnNew.Enabled = myDataSet.Tables.Contains("OUT")
        btnUpdate.Enabled = myDataSet.Tables.Contains("OUT")
        btnDelete.Enabled = myDataSet.Tables.Contains("OUT")
        btnSend.Enabled = myDataSet.Tables.Contains("OUT")

    End Sub
    Private Function NewColumn(ByRef ColumnName As String, ByRef DataType As String) As DataColumn
        Dim dc As New DataColumn
        dc.ColumnName = ColumnName
        ' The type is looked up by full name, for example "System.Int32".
        dc.DataType = System.Type.GetType(DataType)
        Return dc
    End Function
    ''' <summary>
    ''' Sets XML_Path and loads the saved state, then makes sure EINSTELLUNGEN has its five columns
    ''' and at least one row. Other methods read Rows(0) of that table without checking. Columns
    ''' missing from older files are added here.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Directory of the first module of the running assembly, which is the executable's folder.
        XML_Path = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        If XML_Path <> "" Then XML_Path &= "\"
        If File.Exists(XML_Path & "Poltererfassung.xml") Then
            myDataSet.ReadXml(XML_Path & "Poltererfassung.xml", XmlReadMode.ReadSchema)
        End If
        If Not myDataSet.Tables.Contains("EINSTELLUNGEN") Then
            myDataSet.Tables.Add()
            myDataSet.Tables(myDataSet.Tables.Count - 1).TableName = "EINSTELLUNGEN"
        End If
        With myDataSet.Tables("EINSTELLUNGEN")
            If Not .Columns.Contains("BENUTZERNAME") Then
                .Columns.Add(NewColumn("BENUTZERNAME", "System.String"))
            End If
            If Not .Columns.Contains("PASSWORT") Then
                .Columns.Add(NewColumn("PASSWORT", "System.String"))
            End If
            If Not .Columns.Contains("RB") Then
                .Columns.Add(NewColumn("RB", "System.Int32"))
            End If
            If Not .Columns.Contains("ACTION") Then
                .Columns.Add(NewColumn("ACTION", "System.String"))
            End If
            If Not .Columns.Contains("SERVICE") Then
                .Columns.Add(NewColumn("SERVICE", "System.String"))
            End If
        End With
        With myDataSet.Tables("EINSTELLUNGEN")
            If .Rows.Count = 0 Then
                .Rows.Add(.NewRow)
            End If
            ' A default service URL is filled in only when none is stored.
            If .Rows(0)("SERVICE").ToString = "" Then
                .Rows(0)("SERVICE") = "http://203.0.113.10/wfpnetservice/wfpnetservice.asmx"
            End If
        End With
        EnableButtons()
    End Sub
    Private Sub SaveMyDataSet()
        ' Writes every table with inline schema, so Main_Load's ReadSchema restores the column
        ' types.
        myDataSet.WriteXml(XML_Path & "Poltererfassung.xml", XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Loads the settings into the dialog's default instance and writes them back after it closes,
    ''' with empty text becoming DBNull. The settings are saved whatever the dialog returns. Only
    ''' Yes triggers a table download and a refresh of the buttons.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        With myDataSet.Tables("EINSTELLUNGEN").Rows(0)
            Einstellungen.txtBenutzer.Text = .Item("BENUTZERNAME").ToString
            Einstellungen.txtPasswort.Text = .Item("PASSWORT").ToString
            Einstellungen.txtService.Text = .Item("SERVICE").ToString
        End With
        Einstellungen.ShowDialog()
        With myDataSet.Tables("EINSTELLUNGEN").Rows(0)
            .Item("BENUTZERNAME") = IIf(Einstellungen.txtBenutzer.Text = "", System.DBNull.Value, Einstellungen.txtBenutzer.Text)
            .Item("PASSWORT") = IIf(Einstellungen.txtPasswort.Text = "", System.DBNull.Value, Einstellungen.txtPasswort.Text)
            .Item("SERVICE") = IIf(Einstellungen.txtService.Text = "", System.DBNull.Value, Einstellungen.txtService.Text)
        End With
        SaveMyDataSet()
        Select Case Einstellungen.DialogResult
            Case DialogResult.Yes
                CallWebService("TABELLE")
                EnableButtons()
            Case DialogResult.OK
            Case DialogResult.Cancel
            Case DialogResult.Abort
            Case DialogResult.Retry
            Case DialogResult.Ignore
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        myDataSet.Dispose()
        Close()
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        CallWebService("UPLOAD")
    End Sub

#End Region
#Region "Update"

    ''' <summary>
    ''' Shows OUT as a list whose frm.Value is the selected row index as text. Enter edits that row,
    ''' PageUp opens its detail list, and PageDown there splits it. strCurr keeps the selection
    ''' between rounds, and Esc leaves.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If Not myDataSet.Tables.Contains("OUT") Then Exit Sub
        Dim strCurr As String = "0"
        Do
            frm.Caption = btnUpdate.Text
            frm.ValueFormat = "LIST"
            frm.HelpTable = myDataSet.Tables("OUT")
            frm.CaptionBack = "Detail"
            frm.Value = strCurr
            Dim RetVal As Integer = frm.Run
            strCurr = frm.Value
            Select Case RetVal
                Case zalreRex.eReturn.Enter
                    If IsNumeric(strCurr) Then PolterRow(strCurr)
                Case zalreRex.eReturn.PageUp
                    If IsNumeric(strCurr) Then
                        ' A split is saved here because Teile does not save.
                        If ListTeile(myDataSet.Tables("OUT").Rows(strCurr)) = zalreRex.eReturn.PageDown Then
                            Teile(myDataSet.Tables("OUT").Rows(strCurr))
                            SaveMyDataSet()
                        End If
                    End If
                Case zalreRex.eReturn.Esc : Exit Do
            End Select
            frm.Value = strCurr
        Loop
    End Sub
    ''' <summary>
    ''' Shows the detail list for dr. Enter and PageDown are refused, with a list of the empty
    ''' required fields, as long as any exist, and the list is then shown again. Any other code is
    ''' returned at once. Callers decide from the returned code whether to store the row or split
    ''' it.
    ''' </summary>
    Private Function ListTeile(ByRef dr As DataRow) As Integer
        frm.Caption = "Detail"
        frm.ValueFormat = "LISTTEILE"
        Cursor.Current = Cursors.WaitCursor
        Cursor.Show()
        Dim strErr As String = ""
        frm.HelpTable = DetailShow(dr, strErr)
        Cursor.Current = Cursors.Default
        Cursor.Show()

        Dim RetVal As Integer
        Do
            RetVal = frm.Run
            If (RetVal = zalreRex.eReturn.Enter Or RetVal = zalreRex.eReturn.PageDown) And strErr <> "" Then
                MsgBox(strErr, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Else
                Exit Do
            End If
        Loop
        Return RetVal
    End Function
#End Region
#Region "Delete"
    ''' <summary>
    ''' The list stays open after each deletion, and HelpTable is reassigned every round so it shows
    ''' the current rows. frm.Value is the index of the selected row. Each deletion is saved at
    ''' once.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not myDataSet.Tables.Contains("OUT") Then Exit Sub
        frm.Caption = btnDelete.Text
        frm.ValueFormat = "LIST"
        frm.CaptionForw = btnDelete.Text
        Do
            frm.HelpTable = myDataSet.Tables("OUT")
            Select Case frm.Run
                Case zalreRex.eReturn.Enter
                    Cursor.Current = Cursors.WaitCursor
                    Cursor.Show()
                    Dim dr As DataRow = myDataSet.Tables("OUT").Rows(frm.Value)
                    myDataSet.Tables("OUT").Rows.Remove(dr)
                    SaveMyDataSet()
                    Cursor.Current = Cursors.Default
                    Cursor.Show()
                Case zalreRex.eReturn.PageUp, zalreRex.eReturn.Esc : Exit Do
            End Select
        Loop
        EnableButtons()
    End Sub
#End Region


    ''' <summary>
    ''' Builds a one-column table with one "Caption:Value description" line per column of dr's
    ''' table. Doubles get two decimals, and DBNull doubles stay empty. A required column that is
    ''' empty shows "???" and adds a "Caption:???" line to strErr, one per line, which ListTeile
    ''' uses to block accepting the row.
    ''' </summary>
    Private Function DetailShow(ByRef dr As DataRow, ByRef strErr As String) As DataTable
        Dim dtResult As New DataTable
        dtResult.TableName = "DETAIL"
        Dim dc As New DataColumn
        dc.ColumnName = "FIELD"
        dc.Caption = "Field"
        dc.DataType = GetType(String)
        dtResult.Columns.Add(dc)
        Dim dt As DataTable = dr.Table, i As Integer, drResult As DataRow, Value As String
        strErr = ""
        For i = 0 To dt.Columns.Count - 1
            With dt.Columns(i)
                drResult = dtResult.NewRow
                Value = ""
                Select Case .DataType.Name
                    Case "Double"
                        If Not IsDBNull(dr(i)) Then Value = Format(dr(i), "0.00")
                    Case Else
                        Value = dr(i).ToString
                End Select
                If Not .AllowDBNull And Value = "" Then
                    Value = "???"
                    strErr &= IIf(strErr = "", "", vbNewLine) & .Caption & ":" & Value
                End If
                drResult("FIELD") = .Caption & ":" & Value & GetLangValue(dr(0).ToString, .ColumnName, Value)
                dtResult.Rows.Add(drResult)
            End With
        Next
        Return dtResult
    End Function

    ''' <summary>
    ''' Finds the lookup file in the same order as the field prompts (shared first, then
    ''' company-prefixed). It returns a space plus the second column of the first row whose first
    ''' column matches Kurz, ignoring case, so "ki" matches a row ("KI", "text") and yields " text".
    ''' It returns "" when there is no file, Kurz is empty or the file has only one column. It
    ''' returns " ???" when no row matches.
    ''' </summary>
    Private Function GetLangValue(ByVal Firma As String, ByVal ColumnName As String, ByVal Kurz As String) As String
        Dim strFile As String, strBack As String = ""
        If File.Exists(XML_Path & ColumnName & ".xml") Then
            strFile = XML_Path & ColumnName & ".xml"
        ElseIf File.Exists(XML_Path & Firma & ColumnName & ".xml") Then
            strFile = XML_Path & Firma & ColumnName & ".xml"
        Else
            strFile = ""
        End If
        If strFile = "" Or Kurz = "" Then Return strBack
        strBack = " ???"
        Dim LookupDS As New DataSet, i As Integer
        LookupDS.ReadXml(strFile, XmlReadMode.ReadSchema)
        With LookupDS.Tables(0)
            If .Columns.Count > 1 Then
                For i = 0 To .Rows.Count - 1
                    If UCase(.Rows(i)(0).ToString) = UCase(Kurz) Then
                        strBack = " " & .Rows(i)(1).ToString
                        Exit For
                    End If
                Next
            Else
                strBack = ""
            End If
        End With
        LookupDS.Dispose()
        Return strBack
    End Function

End Class
