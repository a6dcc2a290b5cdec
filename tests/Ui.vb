Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs the program's forms on one UI thread (the forms' default instances belong to it) and
''' answers their dialogs from the test side: each message box's text is kept in Messages and it is
''' closed with the next queued answer (OK or Yes by default); an input box takes the next queued text;
''' a modal form of the program is handed to the next queued action.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of Object)
    Public ReadOnly ModalActions As New Queue(Of Action(Of Form))
    Private host As Control
    Private ReadOnly handled As New HashSet(Of Form)

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Control()
                                host.CreateControl()
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler timer.Tick, AddressOf AnswerDialogs
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs the action on the UI thread; a failure there fails the test.</summary>
    Public Sub Run(action As Action)
        Start()
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        handled.RemoveWhere(Function(x) Not x.Visible)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal OrElse handled.Contains(f) Then Continue For
            handled.Add(f)
            If f.GetType().Assembly Is GetType(ObviRel.frmSelectDatabase).Assembly Then
                Dim action = ModalActions.Dequeue()
                host.BeginInvoke(Sub() action(f))
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is DialogResult, CType(Answers.Dequeue(), DialogResult), DialogResult.Yes)
            Else
                Dim box = AllControls(f).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                If box IsNot Nothing AndAlso Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is String Then
                    box.Text = CStr(Answers.Dequeue())
                    If f.AcceptButton IsNot Nothing Then
                        f.AcceptButton.PerformClick()
                        Continue For
                    End If
                End If
                f.DialogResult = If(Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is DialogResult, CType(Answers.Dequeue(), DialogResult), DialogResult.OK)
            End If
        Next
    End Sub

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Clicks a button of the form through its own Click handler.</summary>
    Public Sub Click(form As Form, name As String)
        DirectCast(form.Controls.Find(name, True).Single(), Button).PerformClick()
    End Sub

    ''' <summary>Types the text into a grid cell as a user would: each key goes through the grid's key handling.</summary>
    Public Sub TypeInto(grid As AxFPSpread.AxvaSpread, col As Integer, row As Integer, text As String)
        Dim view = Shown(grid, col, row)
        grid.SetActiveCell(col, row)
        view.BeginEdit(True)
        Dim editor = view.EditingControl
        editor.Text = ""
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each ch In text
            Dim args As New KeyPressEventArgs(ch)
            onKeyPress.Invoke(editor, {args})
            If Not args.Handled Then editor.Text &= args.KeyChar
        Next
        view.EndEdit()
    End Sub

    ''' <summary>Types each "col,row,text" into its grid cell with TypeInto.</summary>
    Public Sub TypeCells(grid As AxFPSpread.AxvaSpread, ParamArray cells As String())
        For Each c In cells
            Dim p = c.Split({","c}, 3)
            TypeInto(grid, CInt(p(0)), CInt(p(1)), p(2))
        Next
    End Sub

    ''' <summary>Double-clicks a grid cell as a user ticks a check box.</summary>
    Public Sub Tick(grid As AxFPSpread.AxvaSpread, col As Integer, row As Integer)
        ClickCell(grid, col, row, "OnCellDoubleClick")
    End Sub

    ''' <summary>Clicks a grid cell as a user does.</summary>
    Public Sub ClickCell(grid As AxFPSpread.AxvaSpread, col As Integer, row As Integer, Optional handler As String = "OnCellClick")
        Dim view = Shown(grid, col, row)
        grid.SetActiveCell(col, row)
        GetType(DataGridView).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {New DataGridViewCellEventArgs(col - 1, row - 1)})
    End Sub

    ''' <summary>The grid's view, after checking that it shows the cell, as a user needs it to.</summary>
    Private Function Shown(grid As AxFPSpread.AxvaSpread, col As Integer, row As Integer) As DataGridView
        Dim view = grid.Controls.OfType(Of DataGridView).Single()
        If col > view.ColumnCount OrElse row > view.RowCount OrElse Not view.Rows(row - 1).Visible Then
            Throw New Exception(grid.Name & " shows no cell (" & col & "," & row & ")")
        End If
        Return view
    End Function

    ''' <summary>A grid cell's text, or Nothing for an empty cell.</summary>
    Public Function Cell(grid As AxFPSpread.AxvaSpread, col As Integer, row As Integer) As String
        Dim v As Object = Nothing
        grid.GetText(col, row, v)
        Return CStr(v)
    End Function

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Opens the database as the Administrator capturing 2015 in province 7, with Alpha Centre (700100001) picked.</summary>
    Public Sub CaptureAlphaCentre()
        ObviRel.gProvCD = 7 : ObviRel.gYear = 2015 : ObviRel.gcaptureCD = 1 : ObviRel.g_user = "Administrator" : ObviRel.g_usercode = 1
        ObviRel.gEmisnumber = 700100001
        ObviRel.OpenCon()
        ObviRel.cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
    End Sub

    ''' <summary>Makes a survey database file from the program's schema and points the program at it.</summary>
    Public Function NewDatabase() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "survey-" & Guid.NewGuid().ToString("N") & ".mdb")
        SqliteConnection.CreateFile(path)
        Using con As New SqliteConnection("Data Source=" & path), cmd = con.CreateCommand()
            con.Open()
            cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "schema.sql"))
            cmd.ExecuteNonQuery()
        End Using
        ObviRel.vDBpath = path
        Return path
    End Function

    ''' <summary>Runs a query on the database file, for checking what a job wrote.</summary>
    Public Function Query(path As String, sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Using con As New SqliteConnection("Data Source=" & path), cmd = con.CreateCommand()
            con.Open()
            cmd.CommandText = sql
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    rows.Add(row)
                End While
            End Using
        End Using
        Return rows
    End Function
End Module
