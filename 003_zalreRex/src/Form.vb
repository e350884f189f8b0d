''' <summary>
''' Runs one step of a step-by-step input dialog: the caller sets a caption and options, calls Run,
''' reads Value back and uses the returned eReturn code to go forward, back or quit. Run picks the
''' dialog by ValueFormat: BOOLEAN shows FormBol, a blank format shows FormStr, LIST and LISTTEILE
''' go straight to GetList, and any other format shows FormNum. GetList fills FormList from the XML
''' file in HelpXML or from HelpTable and writes the chosen row back into Value, so the text and
''' number dialogs can open it as a picker and reuse its choice. Caption must be set before the
''' other properties, because its setter resets them.
''' </summary>
Public Class Form
    Private _CaptionForm As String
    Private _CaptionLabl As String
    Private _CaptionBack As String
    Private _CaptionForw As String
    Private _Value As String
    ''' <summary>
    ''' Selects the dialog in Run; apart from the named formats, a blank string means free text and
    ''' its length sets the text box limit.
    ''' </summary>
    Private _ValueFormat As String
    Private _Require As Boolean
    ''' <summary>
    ''' Rows offered by GetList; replaced by the first table of the XML file whenever _HelpXML is
    ''' set.
    ''' </summary>
    Private _HelpTable As DataTable
    Private _HelpXML As String

    Public Sub New(ByVal CaptionForm As String)
        _CaptionForm = CaptionForm
    End Sub
#Region "Properties"
#Region "CaptionLabl"
    Public Property Caption() As String
        Get
            Return _CaptionLabl
        End Get
        Set(ByVal value As String)
            ' Setting the caption resets every other field except the form title to its default,
            ' so a caller reusing one instance for several steps must set Caption first and then
            ' ValueFormat, Require, Value and the help sources.
            _CaptionLabl = value
            _CaptionBack = "Zurück"
            _CaptionForw = "Weiter"
            _ValueFormat = ""
            _Require = False
            _Value = ""
            _HelpTable = New DataTable
            _HelpXML = ""
        End Set
    End Property
#End Region
#Region "CaptionBack"
    Public Property CaptionBack() As String
        Get
            Return _CaptionBack
        End Get
        Set(ByVal Value As String)
            _CaptionBack = Value
        End Set
    End Property
#End Region
#Region "CaptionForw"
    Public Property CaptionForw() As String
        Get
            Return _CaptionForw
        End Get
        Set(ByVal Value As String)
            _CaptionForw = Value
        End Set
    End Property
#End Region
#Region "ValueFormat"
    Public WriteOnly Property ValueFormat() As String
        Set(ByVal Value As String)
            _ValueFormat = Value
        End Set
    End Property
#End Region
#Region "Require"
    Public WriteOnly Property Require() As Boolean
        Set(ByVal Value As Boolean)
            _Require = Value
        End Set
    End Property
#End Region
#Region "Value"
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal Value As String)
            _Value = Value
        End Set
    End Property
#End Region
#Region "HelpTable"
    Public Property HelpTable() As DataTable
        Get
            Return _HelpTable
        End Get
        Set(ByVal value As DataTable)
            _HelpTable = value
        End Set
    End Property
#End Region
#Region "HelpXML"
    Public WriteOnly Property HelpXML() As String
        Set(ByVal Value As String)
            _HelpXML = Value
        End Set
    End Property
#End Region
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns eReturn.Enter for next (No), PageUp for back (Cancel) and Esc for OK; list formats
    ''' pass on GetList's result, which can also be PageDown.
    ''' </summary>
    Public Function Run() As Integer
        ' Only free-text and numeric formats can offer a list button; KOORDINATE, BOOLEAN and the
        ' list formats skip the check and keep HasHelp False.
        Dim HasHelp As Boolean = False
        Select Case _ValueFormat
            Case "KOORDINATE", "BOOLEAN"
            Case "LIST", "LISTTEILE"
            Case Else
                If Not _HelpXML = "" Then
                    'XML
                    If IO.File.Exists(_HelpXML) Then HasHelp = True
                End If
                ' With no existing XML file, a HelpTable with at least one column counts as help,
                ' so the empty DataTable left by the Caption setter gives none.
                If HasHelp = False Then
                    'DataTable
                    If Not _HelpTable Is Nothing Then
                        HasHelp = (_HelpTable.Columns.Count <> 0)
                    End If
                End If
        End Select

        If _ValueFormat = "LIST" Or _ValueFormat = "LISTTEILE" Then
            Return GetList()
        ElseIf _ValueFormat = "BOOLEAN" Then
            Dim frmBol As New FormBol
            ' The label holds up to three tab-separated parts: the prompt, then the texts of the
            ' two options.
            Dim Captions() As String = Split(_CaptionLabl, vbTab)
            ' ReDim Preserve makes the array exactly three elements long, so a caption of just
            ' "Open?" leaves both option texts Nothing and any fourth part is dropped.
            ReDim Preserve Captions(2)
            frmBol.Text = _CaptionForm
            frmBol.lblValue.Text = Captions(0)
            frmBol.RB0.Text = Captions(1)
            frmBol.RB1.Text = Captions(2)
            ' Only the exact value "1" preselects the second option; anything else, including an
            ' empty string, preselects the first.
            frmBol.RB0.Checked = (Not _Value = "1")
            frmBol.RB1.Checked = (_Value = "1")

            frmBol.btnZuruck.Text = _CaptionBack
            frmBol.btnWeiter.Text = _CaptionForw

redoBol:
            ' Any result other than OK, Cancel or No reopens the same dialog; only No stores the
            ' choice, as "0" or "1".
            Select Case frmBol.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Run = eReturn.Esc
                Case Windows.Forms.DialogResult.Cancel
                    Run = eReturn.PageUp
                Case Windows.Forms.DialogResult.No
                    _Value = IIf(frmBol.RB0.Checked = True, "0", "1")
                    Run = eReturn.Enter
                Case Else
                    GoTo redoBol
            End Select
            frmBol.Dispose()
        ElseIf Trim(_ValueFormat) = "" Then
            Dim frm As New FormStr
            frm.Text = _CaptionForm
            frm.lblValue.Text = _CaptionLabl
            frm.txtValue.Text = _Value
            ' The format is blank here, so its length is its count of spaces: five spaces allow
            ' five characters, and an empty format gives zero, which a TextBox treats as no set
            ' limit.
            frm.txtValue.MaxLength = Len(_ValueFormat)
            frm.btnZuruck.Text = _CaptionBack
            frm.btnWeiter.Text = _CaptionForw
            frm.btnList.Visible = HasHelp
redoStr:
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Run = eReturn.Esc
                Case Windows.Forms.DialogResult.Cancel
                    Run = eReturn.PageUp
                Case Windows.Forms.DialogResult.No
                    _Value = frm.txtValue.Text
                    ' A required field left empty reopens the dialog instead of moving on, while
                    ' Value already holds the empty text.
                    If _Value = "" And _Require Then GoTo redoStr
                    Run = eReturn.Enter
                Case Windows.Forms.DialogResult.Yes
                    ' The typed text is stored first so that GetList can preselect the row whose
                    ' first column matches it, ignoring case.
                    _Value = frm.txtValue.Text
                    Select Case GetList()
                        Case eReturn.Enter
                            ' Picking a row ends the step as if next had been pressed, returning
                            ' Enter with the picked text in Value; any other list result reopens
                            ' the input dialog.
                            frm.txtValue.Text = _Value
                            Run = eReturn.Enter
                        Case Else
                            GoTo redoStr
                    End Select
                Case Else
                    GoTo redoStr
            End Select
            frm.Dispose()
        Else
            Dim frm As New FormNum
            frm.Text = _CaptionForm
            frm.lblValue.Text = _CaptionLabl
            frm.txtValue.Text = _Value
            frm.ValueFormat = _ValueFormat
            frm.btnZuruck.Text = _CaptionBack
            frm.btnWeiter.Text = _CaptionForw
            ' For KOORDINATE the list button keeps whatever visibility FormNum gives it.
            If Not _ValueFormat = "KOORDINATE" Then frm.btnList.Visible = HasHelp
redoNum:
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Run = eReturn.Esc
                Case Windows.Forms.DialogResult.Cancel
                    Run = eReturn.PageUp
                Case Windows.Forms.DialogResult.No
                    _Value = frm.txtValue.Text
                    If _Value = "" And _Require Then GoTo redoNum
                    Run = eReturn.Enter
                Case Windows.Forms.DialogResult.Yes
                    ' Same picker flow as the text dialog: the typed text seeds the preselection,
                    ' and only an Enter from the list ends the step.
                    _Value = frm.txtValue.Text
                    Select Case GetList()
                        Case eReturn.Enter
                            frm.txtValue.Text = _Value
                            Run = eReturn.Enter
                        Case Else
                            GoTo redoNum
                    End Select
                Case Else
                    GoTo redoNum
            End Select
            frm.Dispose()
        End If
    End Function
    ''' <summary>
    ''' Shows the help rows in FormList and maps its result to an eReturn code; for LIST the stored
    ''' value is a row index, and for other formats except LISTTEILE it is the first column's text.
    ''' </summary>
    Private Function GetList() As Integer
        Using frm As New FormList
            Dim ch As System.Windows.Forms.ColumnHeader
            ' Wait cursor while the table or file is loaded and listed; it is reset just before
            ' the dialog opens.
            Cursor.Current = Cursors.WaitCursor
            Cursor.Show()

            frm.Text = _CaptionForm
            frm.lblList.Text = _CaptionLabl
            frm.btnZuruck.Text = _CaptionBack
            frm.btnWeiter.Text = _CaptionForw
            frm.btnTeil.Visible = (_ValueFormat = "LISTTEILE")

            frm.ListView1.Columns.Clear()
            frm.ListView1.Items.Clear()

            If Not _HelpXML = "" Then
                Dim ds As New DataSet
                ' ReadSchema applies any inline schema in the file; only the first table is used,
                ' and it replaces HelpTable for this and later calls.
                ds.ReadXml(_HelpXML, XmlReadMode.ReadSchema)
                _HelpTable = ds.Tables(0)
            End If

            For i As Integer = 0 To _HelpTable.Columns.Count - 1
                ch = New System.Windows.Forms.ColumnHeader
                ' DataColumn.Caption falls back to the column name when no caption was set.
                ch.Text = _HelpTable.Columns(i).Caption
                frm.ListView1.Columns.Add(ch)
            Next i
            Dim item As ListViewItem = New ListViewItem()
            Dim item2 As ListViewItem.ListViewSubItem
            Dim iSelect As Integer = 0
            For Inx As Integer = 0 To _HelpTable.Rows.Count - 1
                Dim r As DataRow = _HelpTable.Rows(Inx)
                For i As Integer = 0 To _HelpTable.Columns.Count - 1
                    ' The first column becomes the item text and later columns its subitems, so
                    ' item must point at the current row's item whenever i is above zero.
                    If i = 0 Then
                        item = New ListViewItem
                        item.Text = r.Item(i).ToString
                        Select Case _ValueFormat
                            Case "LISTTEILE"
                            Case "LIST"
                                ' LIST compares a numeric Value with the row index, so "2"
                                ' preselects the third row; a non-numeric Value leaves row 0.
                                If IsNumeric(_Value) Then
                                    If CDbl(_Value) = Inx Then iSelect = Inx
                                End If
                            Case Else
                                ' Other formats compare the first column ignoring case; when
                                ' several rows match the last one wins, and with no match row 0
                                ' stays preselected.
                                If UCase(_Value) = UCase(item.Text) Then iSelect = Inx
                        End Select
                        ' Add returns the item now in the list, which the subitems of the
                        ' following columns attach to.
                        item = frm.ListView1.Items.Add(item)
                    Else
                        item2 = New ListViewItem.ListViewSubItem
                        item2.Text = r.Item(i).ToString
                        item.SubItems.Add(item2)
                    End If
                Next i
            Next Inx

            ' LISTTEILE opens with nothing selected; the other formats select iSelect whenever the
            ' list has rows.
            Select Case _ValueFormat
                Case "LISTTEILE"
                Case Else
                    If Not (frm.ListView1.Items.Count = 0) Then
                        frm.ListView1.Items(iSelect).Selected = True
                        ' Scrolls to the row after the selection when one exists, so the selection
                        ' is not left on the bottom edge: with 10 rows and row 3 selected it
                        ' ensures row 4, with row 9 selected it ensures row 9.
                        frm.ListView1.EnsureVisible(iSelect + IIf(frm.ListView1.Items.Count > iSelect + 1, 1, 0))
                    End If

            End Select

            Cursor.Current = Cursors.Default
            Cursor.Show()
            ' Yes and OK return without touching Value; a result not handled here leaves the
            ' function at the Integer default of 0.
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.Yes
                    Return eReturn.PageDown
                Case Windows.Forms.DialogResult.OK
                    Return eReturn.Esc
                Case Windows.Forms.DialogResult.No
                    ' LISTTEILE returns at once and leaves Value untouched; otherwise Value becomes
                    ' the first selected row, as its index for LIST or its text, and the result stays
                    ' Esc when nothing is selected.
                    If _ValueFormat = "LISTTEILE" Then
                        Return eReturn.Enter
                    Else
                        GetList = eReturn.Esc
                        Cursor.Current = Cursors.WaitCursor
                        Cursor.Show()
                        For Inx As Integer = 0 To frm.ListView1.Items.Count - 1
                            If frm.ListView1.Items(Inx).Selected Then
                                If _ValueFormat = "LIST" Then
                                    _Value = CStr(Inx)
                                Else
                                    _Value = frm.ListView1.Items(Inx).Text
                                End If
                                GetList = eReturn.Enter
                                Exit For
                            End If
                        Next Inx
                        Cursor.Current = Cursors.Default
                        Cursor.Show()
                    End If
                ' Going back also stores the selected row in Value; the result is PageUp only when a
                ' row is selected, otherwise Esc.
                Case Windows.Forms.DialogResult.Cancel
                    If _ValueFormat = "LISTTEILE" Then
                        Return eReturn.PageUp
                    Else
                        GetList = eReturn.Esc
                        Cursor.Current = Cursors.WaitCursor
                        Cursor.Show()
                        For Inx As Integer = 0 To frm.ListView1.Items.Count - 1
                            If frm.ListView1.Items(Inx).Selected Then
                                If _ValueFormat = "LIST" Then
                                    _Value = CStr(Inx)
                                Else
                                    _Value = frm.ListView1.Items(Inx).Text
                                End If
                                GetList = eReturn.PageUp
                                Exit For
                            End If
                        Next Inx
                        Cursor.Current = Cursors.Default
                        Cursor.Show()
                    End If
            End Select
        End Using
    End Function
#End Region
End Class
