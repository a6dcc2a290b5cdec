' Stand-in for the FarPoint Spread ActiveX grid (AxFPSpread.AxvaSpread and FPSpread), which needs
' COM and can't be had here. A Windows Forms control over a DataGridView, holding only the
' members that the program calls. Cells are addressed by column and row from 1. The design-time
' layout (OcxState) is not to be had: Nothing is accepted, and each form's designer sets what it held
' that a job needs: the grid's size (MaxCols, MaxRows), its headings (row 0 and column 0), check-box
' cells, code columns and total rows.
Imports System.Drawing
Imports System.Windows.Forms

Namespace FPSpread
    Public Enum TypeHAlignConstants
        TypeHAlignLeft = 0
        TypeHAlignRight = 1
        TypeHAlignCenter = 2
    End Enum

    Public Enum CellTypeConstants
        CellTypeEdit = 1
        CellTypeCheckBox = 10
    End Enum
End Namespace

Namespace AxFPSpread

    Public Class _DSpreadEvents_KeyPressEvent
        Public keyAscii As Integer
        Public Sub New(keyAscii As Integer)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    Public Class _DSpreadEvents_KeyDownEvent
        Public keyCode As Short
        Public shift As Short
        Public Sub New(keyCode As Short, shift As Short)
            Me.keyCode = keyCode
            Me.shift = shift
        End Sub
    End Class

    Public Class _DSpreadEvents_EditChangeEvent
        Public col As Integer
        Public row As Integer
        Public Sub New(col As Integer, row As Integer)
            Me.col = col
            Me.row = row
        End Sub
    End Class

    Public Class _DSpreadEvents_ClickEvent
        Inherits _DSpreadEvents_EditChangeEvent
        Public Sub New(col As Integer, row As Integer)
            MyBase.New(col, row)
        End Sub
    End Class

    Public Class _DSpreadEvents_ButtonClickedEvent
        Inherits _DSpreadEvents_EditChangeEvent
        Public buttonDown As Short
        Public Sub New(col As Integer, row As Integer, buttonDown As Short)
            MyBase.New(col, row)
            Me.buttonDown = buttonDown
        End Sub
    End Class

    Public Class _DSpreadEvents_MouseDownEvent
        Public button As Short
        Public shift As Short
        Public x As Integer
        Public y As Integer
        Public Sub New(button As Short, shift As Short, x As Integer, y As Integer)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Class _DSpreadEvents_AdvanceEvent
        Public advanceNext As Boolean
        Public Sub New(advanceNext As Boolean)
            Me.advanceNext = advanceNext
        End Sub
    End Class

    Public Class AxvaSpread
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private Class Cell
            Public Text As String = ""
            Public BackColor As Color = Color.White
            Public Locked As Boolean
            Public CheckBox As Boolean
            Public Formula As String = ""
            Public Align As FPSpread.TypeHAlignConstants = FPSpread.TypeHAlignConstants.TypeHAlignLeft
        End Class

        Private ReadOnly cells As New Dictionary(Of Point, Cell)
        Private ReadOnly hidden As New HashSet(Of Integer)
        Private ReadOnly rowHeadings As New Dictionary(Of Integer, String)
        Private ReadOnly view As New DataGridView
        Private _maxRows As Integer

        Public Event KeyPressEvent As EventHandler(Of _DSpreadEvents_KeyPressEvent)
        Public Event KeyDownEvent As EventHandler(Of _DSpreadEvents_KeyDownEvent)
        Public Event EditChange As EventHandler(Of _DSpreadEvents_EditChangeEvent)
        Public Event ClickEvent As EventHandler(Of _DSpreadEvents_ClickEvent)
        Public Event MouseDownEvent As EventHandler(Of _DSpreadEvents_MouseDownEvent)
        Public Event ButtonClicked As EventHandler(Of _DSpreadEvents_ButtonClickedEvent)
        Public Event Advance As EventHandler(Of _DSpreadEvents_AdvanceEvent)

        Public Property OcxState As AxHost.State
        Public Property Row As Integer = 1
        Public Property Col As Integer = 1
        Public Property Row2 As Integer = 1
        Public Property Col2 As Integer = 1
        Public Property BlockMode As Boolean
        Public Property PrintHeader As String = ""
        ''' <summary>
        ''' Both margins are stored but never read, so they do not change what PrintSheet writes.
        ''' The Spread applies them to the printed page.
        ''' </summary>
        Public Property PrintMarginLeft As Integer
        Public Property PrintMarginTop As Integer

        Public Sub New()
            view.Dock = DockStyle.Fill
            view.VirtualMode = True
            view.AllowUserToAddRows = False
            view.AllowUserToDeleteRows = False
            view.AllowUserToResizeRows = False
            view.RowHeadersWidth = 40
            view.SelectionMode = DataGridViewSelectionMode.CellSelect
            view.MultiSelect = False
            Controls.Add(view)
            AddHandler view.CellValueNeeded, Sub(s, e) e.Value = TextOf(CellAt(e.ColumnIndex + 1, e.RowIndex + 1, False))
            AddHandler view.CellValuePushed, Sub(s, e) CellAt(e.ColumnIndex + 1, e.RowIndex + 1, True).Text = If(e.Value Is Nothing, "", e.Value.ToString())
            AddHandler view.CellFormatting, AddressOf FormatCell
            AddHandler view.CellBeginEdit, Sub(s, e) e.Cancel = If(CellAt(e.ColumnIndex + 1, e.RowIndex + 1, False)?.Locked, False)
            AddHandler view.EditingControlShowing, AddressOf EditorShowing
            AddHandler view.KeyPress, Sub(s, e) OnCellKeyPress(e)
            AddHandler view.KeyDown, AddressOf OnViewKeyDown
            AddHandler view.CellClick, Sub(s, e) If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then RaiseEvent ClickEvent(Me, New _DSpreadEvents_ClickEvent(e.ColumnIndex + 1, e.RowIndex + 1))
            AddHandler view.CellDoubleClick, AddressOf ToggleButton
            AddHandler view.MouseDown, Sub(s, e) view.Focus()
            AddHandler view.CellMouseDown, Sub(s, e) RaiseEvent MouseDownEvent(Me, New _DSpreadEvents_MouseDownEvent(CShort(If(e.Button = MouseButtons.Right, 2, 1)), 0, e.X, e.Y))
            Grow(1, 1)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private Function CellAt(c As Integer, r As Integer, create As Boolean) As Cell
            Dim key As New Point(c, r)
            Dim found As Cell = Nothing
            If Not cells.TryGetValue(key, found) AndAlso create Then
                found = New Cell
                cells(key) = found
                Grow(c, r)
            End If
            Return found
        End Function

        ''' <summary>Widens the view so that every cell the code addresses is shown.</summary>
        Private Sub Grow(c As Integer, r As Integer)
            While view.ColumnCount < c
                view.Columns.Add("C" & (view.ColumnCount + 1), (view.ColumnCount + 1).ToString())
                view.Columns(view.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            End While
            If view.RowCount < r Then view.RowCount = r
            For i = 0 To view.RowCount - 1
                view.Rows(i).HeaderCell.Value = If(rowHeadings.ContainsKey(i + 1), rowHeadings(i + 1), (i + 1).ToString())
            Next
        End Sub

        ''' <summary>The cells that a property set touches: the current cell, or the block with BlockMode.</summary>
        Private Iterator Function Targets() As IEnumerable(Of Cell)
            If Not BlockMode Then
                Yield CellAt(Col, Row, True)
                Return
            End If
            For c = Math.Min(Col, Col2) To Math.Max(Col, Col2)
                For r = Math.Min(Row, Row2) To Math.Max(Row, Row2)
                    Yield CellAt(c, r, True)
                Next
            Next
        End Function

        Private Sub Changed()
            view.Invalidate()
        End Sub

        Public Property MaxRows As Integer
            Get
                Return Math.Max(_maxRows, view.RowCount)
            End Get
            Set(value As Integer)
                _maxRows = value
                For Each key In cells.Keys.Where(Function(p) p.Y > value).ToList()
                    cells.Remove(key)
                Next
                view.RowCount = Math.Max(value, 0)
                Grow(1, value)
            End Set
        End Property

        Public Property MaxCols As Integer
            Get
                Return view.ColumnCount
            End Get
            Set(value As Integer)
                For Each key In cells.Keys.Where(Function(p) p.X > value).ToList()
                    cells.Remove(key)
                Next
                If view.ColumnCount > value Then view.ColumnCount = Math.Max(value, 0)
                Grow(value, 1)
            End Set
        End Property

        Public Property Text As String
            Get
                Return If(CellAt(Col, Row, False)?.Text, "")
            End Get
            Set(value As String)
                For Each c In Targets()
                    c.Text = If(value, "")
                Next
                Changed()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return If(CellAt(Col, Row, False)?.BackColor, Color.White)
            End Get
            Set(value As Color)
                For Each c In Targets()
                    c.BackColor = value
                Next
                Changed()
            End Set
        End Property

        Public Property Lock As Boolean
            Get
                Return If(CellAt(Col, Row, False)?.Locked, False)
            End Get
            Set(value As Boolean)
                For Each c In Targets()
                    c.Locked = value
                Next
            End Set
        End Property

        Public Property TypeHAlign As FPSpread.TypeHAlignConstants
            Get
                Return If(CellAt(Col, Row, False)?.Align, FPSpread.TypeHAlignConstants.TypeHAlignLeft)
            End Get
            Set(value As FPSpread.TypeHAlignConstants)
                For Each c In Targets()
                    c.Align = value
                Next
                Changed()
            End Set
        End Property

        ''' <summary>A check-box cell reads 0 until it is ticked, shows a Boolean as 1 or 0 and toggles on a double click.</summary>
        Public WriteOnly Property CellType As FPSpread.CellTypeConstants
            Set(value As FPSpread.CellTypeConstants)
                ' A check-box cell is shown as the text 0 or 1, not drawn as a box, and any other
                ' type makes a plain text cell. The Spread draws a real check box.
                For Each c In Targets()
                    c.CheckBox = value = FPSpread.CellTypeConstants.CellTypeCheckBox
                Next
            End Set
        End Property

        ''' <summary>A cell with a formula shows and gives its result, such as SUM(C6:C15).</summary>
        Public WriteOnly Property Formula As String
            Set(value As String)
                ' Only a single SUM over a block whose columns are one letter (A to Z) gets worked
                ' out. Any other formula gives 0, whereas the Spread evaluates its full formula
                ' language.
                For Each c In Targets()
                    c.Formula = If(value, "")
                Next
                Changed()
            End Set
        End Property

        Public Property RowHidden As Boolean
            Get
                Return hidden.Contains(Row)
            End Get
            Set(value As Boolean)
                If value Then hidden.Add(Row) Else hidden.Remove(Row)
                Grow(1, Row)
                view.CurrentCell = Nothing
                view.Rows(Row - 1).Visible = Not value
            End Set
        End Property

        Public Property ActiveRow As Integer
            Get
                Return If(view.CurrentCell Is Nothing, 1, view.CurrentCell.RowIndex + 1)
            End Get
            Set(value As Integer)
                SetActiveCell(ActiveCol, value)
            End Set
        End Property

        Public Property ActiveCol As Integer
            Get
                Return If(view.CurrentCell Is Nothing, 1, view.CurrentCell.ColumnIndex + 1)
            End Get
            Set(value As Integer)
                SetActiveCell(value, ActiveRow)
            End Set
        End Property

        ''' <summary>Moves to the cell; a cell outside the grid is ignored.</summary>
        Public Sub SetActiveCell(col As Integer, row As Integer)
            If col < 1 OrElse row < 1 OrElse col > view.ColumnCount OrElse row > view.RowCount Then Return
            If view.Rows(row - 1).Visible Then view.CurrentCell = view(col - 1, row - 1)
        End Sub

        ''' <summary>A cell's text; an unticked check box reads 0 and a formula cell its sum.</summary>
        Private Function TextOf(c As Cell) As String
            If c IsNot Nothing AndAlso c.Formula <> "" Then Return Sum(c.Formula).ToString()
            Return If(c IsNot Nothing AndAlso c.CheckBox AndAlso c.Text = "", "0", c?.Text)
        End Function

        ''' <summary>Works out a formula of the form SUM(C6:C15): the numbers in that block of cells.</summary>
        Private Function Sum(formula As String) As Double
            Dim m = System.Text.RegularExpressions.Regex.Match(formula.ToUpperInvariant(), "^SUM\(([A-Z])(\d+):([A-Z])(\d+)\)$")
            If Not m.Success Then Return 0
            Dim total As Double = 0, x As Double
            For c = AscW(m.Groups(1).Value) - 64 To AscW(m.Groups(3).Value) - 64
                For r = CInt(m.Groups(2).Value) To CInt(m.Groups(4).Value)
                    If Double.TryParse(CellAt(c, r, False)?.Text, x) Then total += x
                Next
            Next
            Return total
        End Function

        ''' <summary>Gives the cell's text, or Nothing for an empty cell; True when the cell holds text.</summary>
        Public Function GetText(col As Integer, row As Integer, ByRef var As Object) As Boolean
            Dim t = TextOf(CellAt(col, row, False))
            If String.IsNullOrEmpty(t) Then
                var = Nothing
                Return False
            End If
            var = t
            Return True
        End Function

        ''' <summary>Sets the cell's text; row 0 is the column heading and column 0 the row heading.</summary>
        Public Function SetText(col As Integer, row As Integer, var As Object) As Boolean
            If col = 0 Then
                rowHeadings(row) = If(var Is Nothing, "", var.ToString())
                Grow(1, row)
                view.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                Return True
            End If
            If row = 0 Then
                Grow(col, 1)
                Dim column = view.Columns(col - 1)
                column.HeaderText = If(var Is Nothing, "", var.ToString())
                Dim fits = TextRenderer.MeasureText(column.HeaderText, view.Font, New Size(column.Width - 8, 0), TextFormatFlags.WordBreak)
                view.ColumnHeadersHeight = Math.Max(view.ColumnHeadersHeight, fits.Height + 8)
                Return True
            End If
            Dim c = CellAt(col, row, True)
            c.Text = If(var Is Nothing OrElse IsDBNull(var), "", If(c.CheckBox AndAlso TypeOf var Is Boolean, If(CBool(var), "1", "0"), var.ToString()))
            Changed()
            Return True
        End Function

        ''' <summary>
        ''' dataOnly is ignored: only the text is cleared, and colour, lock, alignment, check-box
        ''' type and formula stay. In the Spread, False for DataOnly clears formatting as well, and
        ''' a cell with a formula here goes on showing its sum.
        ''' </summary>
        Public Sub ClearRange(col As Integer, row As Integer, col2 As Integer, row2 As Integer, dataOnly As Boolean)
            For Each kv In cells
                If kv.Key.X >= col AndAlso kv.Key.X <= col2 AndAlso kv.Key.Y >= row AndAlso kv.Key.Y <= row2 Then kv.Value.Text = ""
            Next
            Changed()
        End Sub

        ''' <summary>The shown cells' text, row by row, tab between columns.</summary>
        Private Function Lines() As List(Of String)
            Dim result As New List(Of String)
            If cells.Count = 0 Then Return result
            Dim lastCol = cells.Keys.Max(Function(p) p.X)
            For r = 1 To cells.Keys.Max(Function(p) p.Y)
                If hidden.Contains(r) Then Continue For
                Dim rr = r
                result.Add(String.Join(vbTab, Enumerable.Range(1, lastCol).Select(Function(c) If(TextOf(CellAt(c, rr, False)), ""))))
            Next
            Return result
        End Function

        ''' <summary>Prints the sheet through the printer stand-in, with its header.</summary>
        Public Function PrintSheet(Optional flags As Object = Nothing) As Boolean
            ' The flags argument is ignored, and only the header and each shown row's text are
            ' written. Colours, alignment and page layout do not reach the output as they would on
            ' the Spread's printed sheet.
            PrinterStandIn.Print(PrintHeader, Lines())
            Return True
        End Function

        ''' <summary>Writes the cells to the file as an Excel XML spreadsheet; True when it worked.</summary>
        Public Function ExportToExcel(fileName As String, sheetName As String, logFileName As String) As Boolean
            Try
                Dim x As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
                Dim table As New XElement(x + "Table")
                For Each line In Lines()
                    table.Add(New XElement(x + "Row", line.Split(ControlChars.Tab).Select(Function(t) New XElement(x + "Cell",
                        New XElement(x + "Data", New XAttribute(x + "Type", If(IsNumeric(t), "Number", "String")), t)))))
                Next
                Dim book As New XDocument(New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                    New XElement(x + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", x.NamespaceName),
                        New XElement(x + "Worksheet", New XAttribute(x + "Name", If(String.IsNullOrEmpty(sheetName), "Sheet1", sheetName)), table)))
                book.Save(fileName)
                Return True
            Catch ex As Exception
                If Not String.IsNullOrEmpty(logFileName) Then IO.File.AppendAllText(logFileName, ex.Message & Environment.NewLine)
                Return False
            End Try
        End Function

        Private Sub FormatCell(sender As Object, e As DataGridViewCellFormattingEventArgs)
            Dim c = CellAt(e.ColumnIndex + 1, e.RowIndex + 1, False)
            If c Is Nothing Then Return
            e.CellStyle.BackColor = c.BackColor
            e.CellStyle.Alignment = If(c.Align = FPSpread.TypeHAlignConstants.TypeHAlignCenter, DataGridViewContentAlignment.MiddleCenter,
                                    If(c.Align = FPSpread.TypeHAlignConstants.TypeHAlignRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft))
        End Sub

        ''' <summary>Raises KeyDownEvent; Enter or Tab in the last cell also raises Advance.</summary>
        Private Sub OnViewKeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyDownEvent(Me, New _DSpreadEvents_KeyDownEvent(CShort(e.KeyCode), CShort(CInt(e.Modifiers) \ &H10000)))
            If (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab) AndAlso ActiveRow = view.RowCount AndAlso ActiveCol = view.ColumnCount Then
                RaiseEvent Advance(Me, New _DSpreadEvents_AdvanceEvent(True))
            End If
        End Sub

        Private Sub EditorShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            RemoveHandler e.Control.KeyPress, AddressOf EditorKeyPress
            AddHandler e.Control.KeyPress, AddressOf EditorKeyPress
            RemoveHandler e.Control.TextChanged, AddressOf EditorTextChanged
            AddHandler e.Control.TextChanged, AddressOf EditorTextChanged
        End Sub

        Private Sub EditorKeyPress(sender As Object, e As KeyPressEventArgs)
            OnCellKeyPress(e)
        End Sub

        ''' <summary>Raises KeyPressEvent for a typed key; a handler that sets the key to 0 cancels it.</summary>
        Private Sub OnCellKeyPress(e As KeyPressEventArgs)
            Dim args As New _DSpreadEvents_KeyPressEvent(AscW(e.KeyChar))
            RaiseEvent KeyPressEvent(Me, args)
            If args.keyAscii = 0 Then e.Handled = True Else e.KeyChar = ChrW(args.keyAscii)
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If view.CurrentCell Is Nothing OrElse Not view.IsCurrentCellInEditMode Then Return
            Dim editor = DirectCast(sender, Control), c = CellAt(ActiveCol, ActiveRow, True)
            c.Text = editor.Text
            Changed()
            RaiseEvent EditChange(Me, New _DSpreadEvents_EditChangeEvent(ActiveCol, ActiveRow))
            ' What the handler sets in the cell being edited replaces the typed text, as in the Spread.
            If c.Text <> editor.Text Then editor.Text = c.Text
        End Sub

        ''' <summary>A double click on a cell holding 0 or 1 toggles it as a check box and raises ButtonClicked.</summary>
        Private Sub ToggleButton(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim c = CellAt(e.ColumnIndex + 1, e.RowIndex + 1, False)
            ' This stub takes a double click to toggle, and any cell reading 0 or 1 toggles even
            ' if it is not a check box. In the Spread, a single click toggles a check-box cell.
            If c Is Nothing OrElse (c.Text <> "0" AndAlso c.Text <> "1" AndAlso Not c.CheckBox) Then Return
            view.CancelEdit()
            view.EndEdit()
            c.Text = If(c.Text = "1", "0", "1")
            Changed()
            RaiseEvent ButtonClicked(Me, New _DSpreadEvents_ButtonClickedEvent(e.ColumnIndex + 1, e.RowIndex + 1, CShort(If(c.Text = "1", 1, 0))))
        End Sub
    End Class

    ''' <summary>
    ''' Stand-in for a printer, a device that is not here: each printed page is appended as text to
    ''' the file in PrinterStandIn.OutputFile (obvirel-printer.txt in the temporary folder).
    ''' </summary>
    Public Module PrinterStandIn
        Public OutputFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "obvirel-printer.txt")

        Public Sub Print(header As String, lines As IEnumerable(Of String))
            IO.File.AppendAllLines(OutputFile, {"== " & header & " (" & Date.Now.ToString("s") & ")"}.Concat(lines))
        End Sub
    End Module
End Namespace
