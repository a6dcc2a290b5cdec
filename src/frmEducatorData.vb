' Shows one educator's survey record in a spreadsheet grid, and validates and saves it along with
' up to ten training courses. The caller sets EducatorId, FormMode and EmisNumber before showing
' the form, because Load reads the identifier and mode as soon as it runs. In Edit mode Load fills
' the grid from tbl_educator_information and tbl_educator_training. Save checks the cells, writes
' the educator row, reloads it, and then replaces every training row for that educator. Keystrokes
' in the grid turn the save button yellow, and a successful save turns it back, so the navigation
' buttons can tell when edits are unsaved.
Option Strict Off
Option Explicit On


Imports ADODB
Public Class frmEducatorData

    ''' <summary>
    ''' Recordset used only by SaveEducatorInformation, which creates a new one on every save.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Written to the Natemis column on save; the grid header, the title bar and the training rows
    ''' use gEmisnumber instead.
    ''' </summary>
    Private m_EMISNumber As Double
    ''' <summary>
    ''' Identifier of the educator this form edits. It is the key for loading and saving both tables
    ''' and is passed on to the next page.
    ''' </summary>
    Private Vedid As String
    ''' <summary>
    ''' Either "Edit" or anything else, which means a new record. Load and SaveEducatorInformation
    ''' branch on it, and a successful save sets it to "Edit" so a second save updates the same row
    ''' instead of adding another.
    ''' </summary>
    Private m_mode As String

    Private Sub frmEducatorData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'LANMERO ANNUAL SURVEY     
        'SECTION 4: Educator Information

        'Centre the form on the screen
        With Me
            ' Centres the form in the primary screen's working area. For example, a
            ' 1200-pixel-wide working area and an 800-pixel-wide form give Left = 200.
            .Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            .Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
            ' The caption shows the global year, EMIS number and capture code, not the value set
            ' through EmisNumber.
            Me.Text = gYear.ToString & " LANMERO Annual Survey" & " [EDUCATOR INFORMATION - LANMERO CENTRES]" & " - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
            'Open a connection
            Call OpenCon()

            'Grid
            gridgeneral.SetText(1, 1, "STAFF DETAILS" & " - " & gEmisnumber)

            ' An existing educator loads the main record and then the training rows into rows 28
            ' onward.
            If m_mode = "Edit" Then
                getEducatorData(Vedid)
                GetTraining(Vedid)
                ' Row 10 holds both ID cells (columns 2 and 5). Row is set before Lock so the lock
                ' applies where the grid is currently addressed, which keeps the key from being
                ' edited once a record exists.
                gridgeneral.Row = 10
                gridgeneral.Lock = True
            Else
                ' For a new educator the identifier is written into the grid so the user sees it
                ' before the first save.
                gridgeneral.SetText(2, 10, Vedid)
                gridgeneral.SetText(6, 10, Vedid)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Every close runs CloseCon. That includes the closes done by the Next and Previous buttons.
    ''' </summary>
    Private Sub frmEducatorData_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseCon()

    End Sub
    

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads Vedid straight away.
    ''' </summary>
    Public WriteOnly Property EducatorId() As String
        Set(ByVal Value As String)
            Vedid = Value
        End Set
    End Property
    
    Public WriteOnly Property EmisNumber() As Double
        Set(ByVal Value As Double)
            m_EMISNumber = Value
        End Set
    End Property
    ''' <summary>
    ''' Set to "Edit" to load an existing record. Any other value makes the first save add a new
    ''' row.
    ''' </summary>
    Public WriteOnly Property FormMode() As String
        Set(ByVal Value As String)
            m_mode = Value
        End Set
    End Property
    ''' <summary>
    ''' A False result from CheckSaveButton keeps the user on this page.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        'Check that data has been saved before moving to next page

        If CheckSaveButton(cmdSave, Me) = False Then Exit Sub

        With frmEducatorSubjectMajor
            ' The identifier is handed over before Close, because closing this form runs CloseCon
            ' and disposes of the form.
            .EducatorId = Vedid
            Call Me.Close()
            .Show()
        End With

    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        'Check that data has been saved before moving to next page

        If CheckSaveButton(cmdSave, Me) = False Then Exit Sub

        With frmSelectEducator
            Call Me.Close()
            ' The connection is opened again because Close has just run CloseCon through
            ' FormClosed, and GetEducators needs it to refresh the list.
            Call OpenCon()
            Call .GetEducators()
        End With

    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        'Code to print the form -

        Try
            Dim res As DialogResult
            Dim prtdlg As PrintDialog
            Dim prtdoc As Printing.PrintDocument

            prtdoc = New System.Drawing.Printing.PrintDocument()
            prtdlg = New System.Windows.Forms.PrintDialog()
            prtdlg.Document = prtdoc

            ' The dialog only asks for confirmation. The grid prints through its own PrintSheet,
            ' not through prtdoc.
            If prtdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' code that prints form

                gridgeneral.Row = 1
                ' Rows 1 and 2 are shown only while printing, so the heading text in them appears
                ' on paper.
                gridgeneral.RowHidden = False
                gridgeneral.Row = 2
                gridgeneral.RowHidden = False

                gridgeneral.PrintSheet()

                ' The heading rows are hidden again so the screen layout is unchanged after
                ' printing.
                gridgeneral.Row = 1
                gridgeneral.RowHidden = True
                gridgeneral.Row = 2
                gridgeneral.RowHidden = True

            ElseIf res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception

            ErrorMessage("frmEducatorData", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in this order: citizenship and country, the ID cell, surname and initials, gender
    ''' and race codes, and then the highlighted required fields. Only when all pass does it save
    ''' the educator, reload the grid from the database and replace the training rows. Each failed
    ''' check shows a message and exits before anything is written.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The yellow unsaved marker is cleared first. A save that stops on a validation message
        ' therefore leaves the button grey even though the data is still unsaved.
        cmdSave.BackColor = SystemColors.Control

        Try
            Dim idnum As Object = Nothing
            Dim Citizenship As Object = Nothing
            Dim Citizenshipcountry As Object = Nothing

            gridgeneral.GetText(5, 10, idnum)
            gridgeneral.GetText(2, 10, Citizenship)
            Dim citizenshipCD As Object = Nothing
            ' Cell (9,8) holds the citizenship code. An empty cell stops the save before any other
            ' check.
            gridgeneral.GetText(9, 8, citizenshipCD)
            If IsNothing(citizenshipCD) = True Then
                UserMessage("Please answer question 4.9")
                Exit Sub
            End If

            Dim country As Object = Nothing
            gridgeneral.GetText(5, 9, country)
            ' Code "2" requires country text in (5,9). Whitespace alone counts as empty because of
            ' Trim.
            If citizenshipCD.ToString = "2" And (country Is Nothing OrElse country.ToString.Trim = "") Then
                UserMessage("You must enter a Country in 4.10")
                Exit Sub
            End If

            Citizenship = Nothing
            gridgeneral.GetText(9, 8, Citizenship)
            idnum = Nothing


            ' Under Option Strict Off these late-bound comparisons turn the cell text into a
            ' number, so "1" matches 1. Code 1 blanks the column-5 ID cell and code 2 blanks the
            ' column-2 ID cell, so only one ID cell keeps a value. Non-numeric text raises an
            ' error that the Catch below reports.
            If Citizenship IsNot Nothing Then
                If Citizenship <> 0 Then
                    If Citizenship = 1 Then
                        gridgeneral.SetText(5, 10, "")
                        gridgeneral.GetText(2, 10, idnum)
                    ElseIf Citizenship = 2 Then
                        gridgeneral.SetText(2, 10, "")
                        gridgeneral.GetText(5, 10, idnum)
                        gridgeneral.GetText(5, 9, Citizenshipcountry)
                    End If
                End If
            End If

            Dim surname As Object = Nothing
            Dim initial As Object = Nothing
            gridgeneral.GetText(8, 4, surname)
            gridgeneral.GetText(4, 4, initial)
            ' In VB, comparing Nothing with "" gives True, so an empty cell fails here whether it
            ' returns Nothing or an empty string.
            If surname Is Nothing Or surname = "" Or initial Is Nothing Or initial = "" Then
                UserMessage("You must enter the surname and the initials of the educator before you can save.")
                Exit Sub
            End If

            Dim gendercd As Object = Nothing
            Dim raceCD As Object = Nothing
            Dim citizenshipcheck As Object = Nothing

            ' CheckZero is run on the gender and race cells before they are read, so the checks
            ' below see whatever value it leaves there.
            CheckZero(gridgeneral, 2, 8)
            gridgeneral.GetText(2, 8, gendercd) 'check on gender
            CheckZero(gridgeneral, 9, 12)
            gridgeneral.GetText(9, 12, raceCD) 'check on race

            gridgeneral.GetText(9, 8, citizenshipcheck) 'check on citizenship
            If citizenshipcheck Is Nothing Then
                MsgBox("You must answer the question on citizenship.")
                gridgeneral.SetActiveCell(9, 8)
                Exit Sub
            End If

            If gendercd Is Nothing Then
                MsgBox("You must answer the question on gender.")
                gridgeneral.SetActiveCell(2, 8)
                Exit Sub
            End If

            If raceCD Is Nothing Then
                MsgBox("You must answer the question on population group.")
                gridgeneral.SetActiveCell(9, 12)
                Exit Sub
            End If

            If gendercd IsNot Nothing Then
                ' Only "1" and "2" are accepted. A wrong entry is cleared so the user must type it
                ' again.
                If gendercd <> "1" And gendercd <> "2" Then
                    MsgBox("You have not entered the correct gender symbol.")
                    gridgeneral.SetText(2, 8, "")
                    Exit Sub
                End If
            End If

            If raceCD IsNot Nothing Then
                ' Only codes 1 to 5 pass. For example, "6" fails every inequality test, so the
                ' cell is emptied and the save stops.
                If raceCD <> "1" And raceCD <> "2" And raceCD <> "3" And raceCD <> "4" And raceCD <> "5" Then
                    MsgBox("You have not entered the correct race symbol.")
                    gridgeneral.SetText(9, 12, "")
                    Exit Sub
                End If
            End If

            ' EducatorRequiredFields colours every missing cell yellow before it returns, so the
            ' user sees all of the gaps at once.
            If EducatorRequiredFields() = False Then
                MsgBox("Please complete the highlighted fields to continue ")
                Exit Sub
            End If

            ' A failed save has shown its error and keeps the user's entries on screen.
            If Not SaveEducatorInformation(Vedid) Then Exit Sub


            ' The grid is filled again from the stored row, so it shows exactly what was written.
            ' If the row cannot be read back, training is not saved.
            If Not GetEducatorInformation() Then Exit Sub

            ' Training is saved only after the educator row exists and has been read back.
            Call Savetraining(Vedid)

            m_mode = "Edit"

        Catch ex As Exception

            ErrorMessage("frmEducatorData", Err.Description, "Save Data Routine", Err.Number)
        End Try
    End Sub

    Private Sub grided1_KeyPress(ByRef KeyAscii As Short)
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Writes a heading into cells (1,1) and (1,2) for the printout and blanks both cells
    ''' afterwards. This also wipes the staff-details heading that Load placed in (1,1).
    ''' </summary>
    Public Sub Printgrid()
        Try
            Dim res As DialogResult
            Dim prtdlg As PrintDialog
            Dim prtdoc As Printing.PrintDocument

            prtdoc = New System.Drawing.Printing.PrintDocument()
            prtdlg = New System.Windows.Forms.PrintDialog()
            prtdlg.Document = prtdoc

            'Prints out the grid
            If prtdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Code to Print Page 
                gridgeneral.SetText(1, 1, " EMIS NUMBER: " & gEmisnumber & " : EDUCATOR DETAILS")
                gridgeneral.SetText(1, 2, " Educator Details")
                gridgeneral.PrintSheet()
                ' The headings are cleared only after a confirmed print. Cancelling leaves the
                ' cells untouched.
                gridgeneral.SetText(1, 1, "")
                gridgeneral.SetText(1, 2, "")
            ElseIf res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception

            ErrorMessage("frmEducatorData", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every grid field to tbl_educator_information and returns True only after Update and
    ''' logging succeed. Any exception is reported and leaves the default False, which cmdSave_Click
    ''' uses to stop before reloading or saving training.
    ''' </summary>
    Private Function SaveEducatorInformation(ByRef Vedid As String) As Boolean

        rs = New ADODB.Recordset
        Try
            If m_mode = "Edit" Then
                ' Cursor type 3 (static) and lock type 3 (optimistic) give ADO an updatable
                ' recordset. In Edit mode the fields below are written to the row found by
                ' IDnumber.
                rs.Open("Select * from tbl_educator_information where IDnumber = '" & Replace(Vedid, "'", "''") & "'", cn, 3, 3)
            Else
                ' In new mode the whole table is opened only so AddNew can append one row.
                rs.Open("Select * from tbl_educator_information", cn, 3, 3)
                rs.AddNew()
            End If

            ' The key columns come from the form's fields and the globals, not from the grid. The
            ' idnumber column is always Vedid.
            rs.Fields("Natemis").Value = m_EMISNumber
            rs.Fields("datayear").Value = gYear
            rs.Fields("idnumber").Value = Vedid
            rs.Fields("ProvinceCD").Value = gProvCD

            '3.1
            Dim category As Object = Nothing
            CheckZero(gridgeneral, 9, 3)
            gridgeneral.GetText(9, 3, category)
            ' Val turns the cell text into a number. Empty text gives 0, and "12abc" gives 12.
            rs.Fields("category").Value = Val(category)

            '3.2
            Dim title As Object = Nothing
            gridgeneral.GetText(2, 4, title)
            If title Is Nothing Then title = ""
            rs.Fields("title").Value = safesql(title)

            '3.3
            Dim surname As Object = Nothing
            gridgeneral.GetText(8, 4, surname)
            rs.Fields("surname").Value = safesql(surname)

            '3.4
            Dim initials As Object = Nothing
            gridgeneral.GetText(4, 4, initials)
            rs.Fields("initials").Value = safesql(initials)

            '3.5 Citizenship
            Dim citizenship As Object = Nothing
            CheckZero(gridgeneral, 9, 8)
            gridgeneral.GetText(9, 8, citizenship)
            rs.Fields("citizenship").Value = Val(citizenship)


            '3.6 
            Dim citizenshipCountry As Object = Nothing
            gridgeneral.GetText(5, 9, citizenshipCountry)
            ' Convert.ToString turns a Nothing cell into an empty string before safesql sees it.
            rs.Fields("citizenshipcountry").Value = safesql(Convert.ToString(citizenshipCountry))


            '3.7 1
            Dim persalno As Object = Nothing
            gridgeneral.GetText(2, 5, persalno)
            rs.Fields("persalno").Value = Val(persalno)

            'Employeenumber
            Dim employeenumber As Object = Nothing
            gridgeneral.GetText(8, 5, employeenumber)
            rs.Fields("employeenumber").Value = Val(employeenumber)

            'Date of birth
            Dim dateofbirth As Object = Nothing
            gridgeneral.GetText(2, 12, dateofbirth)
            ' The date of birth is stored exactly as the grid returns it, with no conversion.
            rs.Fields("dateofbirth").Value = dateofbirth

            'SACE Number
            Dim sace As Object = Nothing
            gridgeneral.GetText(2, 7, sace)
            If sace Is Nothing Then sace = ""

            rs.Fields("sace").Value = SafeSql(sace)

            'Race Code
            Dim raceCD As Object = Nothing
            CheckZero(gridgeneral, 9, 12)
            gridgeneral.GetText(9, 12, raceCD)
            If raceCD Is Nothing Then raceCD = ""
            ' Unlike the other code cells, the race code is stored as raw text rather than through
            ' Val.
            rs.Fields("raceCD").Value = raceCD


            ' Cell Phone

            Dim cellphone As Object = Nothing
            gridgeneral.GetText(2, 13, cellphone)
            If cellphone Is Nothing Then cellphone = ""
            rs.Fields("cellphone").Value = safesql(cellphone)

            ' Home Phone
            Dim homephone As Object = Nothing

            gridgeneral.GetText(8, 13, homephone)

            If homephone Is Nothing Then homephone = ""
            rs.Fields("telephone_home").Value = safesql(homephone)


            'Home Language
            Dim homelanguage As Object = Nothing
            CheckZero(gridgeneral, 9, 14)
            gridgeneral.GetText(9, 14, homelanguage)
            If homelanguage Is Nothing Then homelanguage = ""
            ' An empty cell becomes "" and Val("") stores 0. The same pattern is used for every
            ' code field below.
            rs.Fields("homelanguageCD").Value = Val(homelanguage)


            'Gender
            Dim genderCD As Object = Nothing
            CheckZero(gridgeneral, 2, 8)
            gridgeneral.GetText(2, 8, genderCD)
            If genderCD Is Nothing Then genderCD = ""
            rs.Fields("genderCD").Value = Val(genderCD)


            'Disability
            Dim disabilityCD As Object = Nothing
            CheckZero(gridgeneral, 9, 15)
            gridgeneral.GetText(9, 15, disabilityCD)
            If disabilityCD Is Nothing Then disabilityCD = ""
            ' Code 6 is the case that EducatorRequiredFields pairs with the free-text cell (2,16).
            rs.Fields("disabilityCD").Value = Val(disabilityCD)



            Dim DisabilityOther As Object = Nothing


            gridgeneral.GetText(2, 16, DisabilityOther)

            If DisabilityOther Is Nothing Then DisabilityOther = ""
            rs.Fields("DisabilityOther").Value = safesql(DisabilityOther)


            'Actual Category 
            Dim actualcategory As Object = Nothing
            CheckZero(gridgeneral, 9, 18)
            gridgeneral.GetText(9, 18, actualcategory)
            If actualcategory Is Nothing Then actualcategory = ""
            rs.Fields("actualcategoryCD").Value = Val(actualcategory)


            'Nature of Appointment 
            Dim NatureofAppointment As Object = Nothing
            CheckZero(gridgeneral, 9, 19)
            gridgeneral.GetText(9, 19, NatureofAppointment)
            If NatureofAppointment Is Nothing Then NatureofAppointment = ""
            rs.Fields("NatureofappointmentCD").Value = Val(NatureofAppointment)

            'Appointment Duration
            Dim appointmentduration As Object = Nothing
            CheckZero(gridgeneral, 9, 20)
            gridgeneral.GetText(9, 20, appointmentduration)
            If appointmentduration Is Nothing Then appointmentduration = ""


            rs.Fields("AppointmentDurationCD").Value = Val(appointmentduration)



            'Remuneration 
            Dim Remuration As Object = Nothing
            CheckZero(gridgeneral, 9, 21)
            gridgeneral.GetText(9, 21, Remuration)
            If Remuration Is Nothing Then Remuration = ""


            rs.Fields("RemunerationCD").Value = Val(Remuration)


            'ICT Usage
            Dim ict As Object = Nothing

            CheckZero(gridgeneral, 9, 22)
            gridgeneral.GetText(9, 22, ict)
            If ict Is Nothing Then ict = ""
            rs.Fields("ictusage").Value = Val(ict)

            ' Active
            rs.Fields("activestatus").Value = True

            ' Nothing reaches the database until Update. An error on any field above leaves the
            ' row unwritten.
            rs.Update()
            rs.Close()


            ' After a first insert, later saves must update this row instead of appending a
            ' duplicate.
            m_mode = "Edit"
            SaveLogData(g_user, g_usercode, "Educator Data :" & Vedid, gEmisnumber, Now)
            ' Set last, so any failure above leaves the function returning False.
            SaveEducatorInformation = True

        Catch ex As Exception

            ErrorMessage("frmEducatorData", Err.Description, "Save Data Routine", Err.Number)
        End Try
    End Function

    ''' <summary>
    ''' GetEducatorInformation reads the form field Vedid rather than this parameter. On success the
    ''' button is reset, because filling the grid can count as an edit.
    ''' </summary>
    Private Sub getEducatorData(ByRef Vedid As String)
        'Retrieve Educator Data
        If GetEducatorInformation() = False Then
            Exit Sub
        Else

            ' This clears the yellow unsaved marker.
            cmdSave.BackColor = System.Drawing.SystemColors.Control

        End If

    End Sub

    ''' <summary>
    ''' Fills the grid from the first tbl_educator_information row whose IDNumber equals Vedid, with
    ''' no filter on year. Returns True when a row exists. Otherwise it only writes the identifier
    ''' into both ID cells and returns False.
    ''' </summary>
    Private Function GetEducatorInformation() As Boolean
        Dim rsf As New ADODB.Recordset

        ' Doubling single quotes keeps an identifier such as O'Neil from ending the SQL string
        ' literal early.
        rsf.Open("Select * from tbl_educator_information where IDNumber ='" & Replace(Vedid, "'", "''") & "'", cn)
        If rsf.EOF = False Then
            GetEducatorInformation = True
            ' Set the title field 
            gridgeneral.SetText(2, 4, rsf.Fields("title").Value)

            gridgeneral.SetText(8, 4, rsf.Fields("surname").Value)
            gridgeneral.SetText(4, 4, rsf.Fields("initials").Value)

            'set employee number and persal no
            gridgeneral.SetText(2, 5, rsf.Fields("persalno").Value)
            gridgeneral.SetText(8, 5, rsf.Fields("employeenumber").Value)

            'Category
            gridgeneral.SetText(9, 3, CheckZero(rsf.Fields("category").Value))

            ' Sace
            gridgeneral.SetText(2, 7, rsf.Fields("sace").Value)
            'Gender
            gridgeneral.SetText(2, 8, CheckZero(rsf.Fields("genderCD").Value))


            ' Citizenship

            gridgeneral.SetText(9, 8, CheckZero(rsf.Fields("citizenship").Value))

            ' The stored citizenship code decides which ID cell shows the identifier. Any code
            ' other than "1" also fills the country cell (5,9).
            If rsf.Fields("citizenship").Value = "1" Then

                gridgeneral.SetText(2, 10, rsf.Fields("idnumber").Value)
            Else

                gridgeneral.SetText(5, 10, rsf.Fields("idnumber").Value)
                gridgeneral.SetText(5, 9, rsf.Fields("citizenshipcountry").Value)
            End If

            'ICT

            gridgeneral.SetText(9, 22, CheckZero(rsf.Fields("ictusage").Value))

            'DOB
            gridgeneral.SetText(2, 12, rsf.Fields("dateofbirth").Value)

            'Race
            gridgeneral.SetText(9, 12, CheckZero(rsf.Fields("raceCD").Value))

            ' Cell Phone

            gridgeneral.SetText(2, 13, rsf.Fields("cellphone").Value)

            ' Home Phone            

            gridgeneral.SetText(8, 13, rsf.Fields("telephone_home").Value)
            'home language
            gridgeneral.SetText(9, 14, CheckZero(rsf.Fields("homelanguageCD").Value))

            'Disability
            If rsf.Fields("disabilityCD").Value <> 0 Then

                gridgeneral.SetText(9, 15, CheckZero(rsf.Fields("disabilityCD").Value))
                ' The free-text disability is shown only for code 6, matching the rule in
                ' EducatorRequiredFields.
                If rsf.Fields("disabilityCD").Value = 6 Then
                    gridgeneral.SetText(2, 16, rsf.Fields("disabilityother").Value)
                End If
            Else
                ' A stored code of 0 leaves the disability cell empty, so the required-field check
                ' highlights it.
                gridgeneral.SetText(9, 15, Nothing)

            End If

            'Actual Category

            gridgeneral.SetText(9, 18, CheckZero(rsf.Fields("actualcategoryCD").Value))

            'Nature of Appointment

            gridgeneral.SetText(9, 19, CheckZero(rsf.Fields("NatureofappointmentCD").Value))

            'Appointment Duration

            gridgeneral.SetText(9, 20, CheckZero(rsf.Fields("AppointmentdurationCD").Value))

            'Remuneration

            gridgeneral.SetText(9, 21, CheckZero(rsf.Fields("remunerationCD").Value))


            'section 5

            gridgeneral.SetText(9, 38, rsf.Fields("qualificationCategory").Value)

        Else

            ' A missing row is not an error. The identifier is shown in both ID cells so a new
            ' record can be started from it.
            GetEducatorInformation = False
            gridgeneral.SetText(2, 10, Vedid)
            gridgeneral.SetText(5, 10, Vedid)
        End If

    End Function

    ''' <summary>
    ''' Checks each mandatory cell in turn. It points the grid at the cell with Col and Row so
    ''' BackColor paints that cell yellow when the value is missing and white when it is present.
    ''' The result starts True and any failure sets it False. Every check still runs, so all the
    ''' gaps are painted in one pass.
    ''' </summary>
    Private Function EducatorRequiredFields()

        Dim DOB As Object = Nothing
        Dim Category As Object = Nothing
        Dim homelanguage As Object = Nothing
        Dim race As Object = Nothing
        Dim disability As Object = Nothing
        Dim disabilityother As Object = Nothing
        Dim Actualcategory As Object = Nothing
        Dim recppost As Object = Nothing
        Dim remunration As Object = Nothing
        Dim natureofAppointment As Object = Nothing
        Dim appointmentduration As Object = Nothing
        Dim employmentstatus As Object = Nothing
        Dim surname As Object = Nothing


        'Category
        EducatorRequiredFields = True

        ' In these late-bound tests Nothing = 0 is True, so an empty cell and a zero code are both
        ' treated as missing. Text that is not numeric makes the comparison raise an error, which
        ' cmdSave_Click catches.
        gridgeneral.GetText(9, 3, Category)
        With gridgeneral
            .Col = 9
            .Row = 3
            If Category Is Nothing Or Category = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With


        'Home language

        gridgeneral.GetText(9, 14, homelanguage)
        With gridgeneral
            .Col = 9
            .Row = 14
            If homelanguage Is Nothing Or homelanguage = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With


        gridgeneral.GetText(8, 4, surname)
        With gridgeneral
            .Col = 8
            .Row = 4
            If surname Is Nothing Or surname = "" Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        '****************************Check fields from section 6*****************************

        'What was the recognised post from the government gazette

        gridgeneral.GetText(9, 21, recppost)
        With gridgeneral
            .Col = 9
            .Row = 21
            ' This test and the later Remuneration test both read cell (9,21), so that cell is
            ' checked twice with the same outcome.
            If recppost Is Nothing Or recppost = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Date of birth
        gridgeneral.GetText(2, 12, DOB)
        With gridgeneral
            .Col = 2
            .Row = 12
            If DOB Is Nothing Or DOB = "" Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Race
        gridgeneral.GetText(9, 12, race)
        With gridgeneral
            .Col = 9
            .Row = 12
            If race Is Nothing Or race = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Disability
        gridgeneral.GetText(9, 15, disability)
        With gridgeneral
            .Col = 9
            .Row = 15
            If disability Is Nothing Or disability = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Specify disability if disability is other
        gridgeneral.GetText(2, 16, disabilityother)
        With gridgeneral
            .Col = 2
            .Row = 16
            ' The free-text cell is required only when the disability code is 6. For example, a
            ' code of 3 with an empty (2,16) turns the cell white and passes.
            If Val(disability) = 6 And (disabilityother Is Nothing Or disabilityother = "") Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Actual Category
        gridgeneral.GetText(9, 18, Actualcategory)
        With gridgeneral
            .Col = 9
            .Row = 18
            If Actualcategory Is Nothing Or Actualcategory = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Nature of Appointment
        gridgeneral.GetText(9, 19, natureofAppointment)
        With gridgeneral
            .Col = 9
            .Row = 19
            If natureofAppointment Is Nothing Or natureofAppointment = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Appointment Duration

        gridgeneral.GetText(9, 20, appointmentduration)
        With gridgeneral
            .Col = 9
            .Row = 20
            If appointmentduration Is Nothing Or appointmentduration = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'Remuration

        gridgeneral.GetText(9, 21, remunration)
        With gridgeneral
            .Col = 9
            .Row = 21
            If remunration Is Nothing Or remunration = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

        'employment status
        gridgeneral.GetText(9, 22, employmentstatus)
        With gridgeneral
            .Col = 9
            .Row = 22
            ' Cell (9,22) is the same cell that SaveEducatorInformation stores as ictusage.
            If employmentstatus Is Nothing Or employmentstatus = 0 Then
                .BackColor = Color.Yellow
                EducatorRequiredFields = False
            Else
                .BackColor = Color.White
            End If
        End With

    End Function
    ''' <summary>
    ''' Replaces all of this educator's training for the current capture and year. It deletes the
    ''' matching rows and then inserts one row for each grid row from 28 to 37 that has a course
    ''' name. Errors are reported and leave the unsaved marker yellow.
    ''' </summary>
    Private Sub Savetraining(ByRef Vedid As String)
        Try

            Dim CourseName As Object = Nothing
            Dim CourseHours As Object = Nothing
            Dim CourseProvider As Object = Nothing
            Dim own As Object = Nothing
            Dim department As Object = Nothing


            Dim C As Short


            'First delete all training that might be there
            cn.Execute("Delete from tbl_Educator_Training Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and IDnumber = '" & Replace(Vedid, "'", "''") & "' and DataYear =" & gYear)

            ' Ten grid rows, 28 to 37, are read back. Because the delete has already run, clearing
            ' a course name here removes that course.
            For C = 28 To 37

                CourseName = Nothing
                CourseHours = Nothing
                CourseProvider = Nothing
                own = Nothing
                department = Nothing
                gridgeneral.GetText(2, C, CourseName)
                gridgeneral.GetText(5, C, own)
                gridgeneral.GetText(6, C, department)

                gridgeneral.GetText(7, C, CourseHours)


                gridgeneral.GetText(8, C, CourseProvider)
                ' Non-numeric hours become 0. For example, "abc" is saved as 0 and "12" as 12.
                If CourseHours Is Nothing Then
                    CourseHours = 0
                ElseIf Not IsNumeric(CourseHours) Then
                    CourseHours = 0
                End If

                ' Empty text in the Own and Department cells becomes 0, so the Val calls in the
                ' insert always get a value.
                If Not own Is Nothing Then
                    If TypeOf (own) Is String Then
                        If own = "" Then
                            own = 0

                        End If
                    End If
                Else
                    own = 0

                End If


                If Not department Is Nothing Then
                    If TypeOf (department) Is String Then
                        If department = "" Then
                            department = 0

                        End If
                    End If
                Else
                    department = 0

                End If


                ' Empty provider text is saved as an empty string. CStr in the insert never sees
                ' Nothing.
                If Not CourseProvider Is Nothing Then
                    If TypeOf (CourseProvider) Is String Then
                        If CourseProvider = "" Then
                            CourseProvider = ""

                        End If
                    End If
                Else
                    CourseProvider = ""

                End If

                ' Nothing <> "" is False in VB, so a blank course-name row is skipped even when
                ' other cells in that row hold values. Text values have their quotes doubled, and
                ' numbers pass through Val.
                If CourseName <> "" Then
                    cn.Execute("Insert into tbl_Educator_Training(NatEmis, IDnumber,CaptureCD, Datayear,CourseName,CourseHours,CourseProvider,Own,Department)" & _
                    "VALUES (" & gEmisnumber & ",'" & Replace(Vedid, "'", "''") & "'," & gcaptureCD & "," & gYear & ",'" & Replace(CStr(CourseName), "'", "''") & "'," & Val(CourseHours) & ",'" & Replace(CStr(CourseProvider), "'", "''") & _
                    "'," & Val(own) & "," & Val(department) & ")")
                End If
            Next
            SaveLogData(g_user, g_usercode, "tbl_Educator_Training", gEmisnumber, Now)
            ' The unsaved marker is cleared only here, after both the educator row and the
            ' training rows are stored.
            cmdSave.BackColor = SystemColors.Control
            Exit Sub

        Catch ex As Exception

            ErrorMessage("frmEducatorData", Err.Description, "Save Training Data Routine", Err.Number)
        End Try

    End Sub
    ''' <summary>
    ''' Loads this educator's training rows for the current year into the grid, one record per row
    ''' starting at row 28. That is the range Savetraining reads back.
    ''' </summary>
    Private Sub GetTraining(ByRef Vedid As String)
        'Retrieve Educator Data
        Dim rsf As New ADODB.Recordset
        Dim CC As Short
        Try

            rsf.Open("Select * from tbl_educator_training where IDNumber ='" & Replace(Vedid, "'", "''") & "' and datayear = " & gYear, cn)
            ' The first record goes to row 28 and each later record goes one row down.
            CC = 28
            Do While Not rsf.EOF
                'Course name
                gridgeneral.SetText(2, CC, rsf.Fields("coursename").Value)

                'Own department
                gridgeneral.SetText(5, CC, rsf.Fields("Own").Value)
                gridgeneral.SetText(6, CC, rsf.Fields("Department").Value)

                'Course Hours
                gridgeneral.SetText(7, CC, rsf.Fields("CourseHours").Value)

                'Course Provider
                gridgeneral.SetText(8, CC, rsf.Fields("courseprovider").Value)
                rsf.MoveNext()
                CC = CC + 1
            Loop

            rsf.Close()

        Catch ex As Exception
            ErrorMessage("frmEducatorData", Err.Description, "Get Training Data Routine", Err.Number)

        End Try
    End Sub

    ''' <summary>
    ''' Any keystroke in the grid marks the data as unsaved by turning the save button yellow. A
    ''' successful save turns it back to the system colour.
    ''' </summary>
    Private Sub gridgeneral_KeyPressEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridgeneral.KeyPressEvent
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub gridgeneral_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles gridgeneral.EditChange

    End Sub

    ''' <summary>
    ''' Paints cell (2,4), the title cell, red.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With gridgeneral
            .Col = 2
            .Row = 4
            .BackColor = Color.Red
        End With
    End Sub

    ''' <summary>
    ''' Paints cell (2,4) blue.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridgeneral.Col = 2
        gridgeneral.Row = 4
        gridgeneral.BackColor = Color.Blue
    End Sub
End Class
