<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEducatorData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEducatorData))
        Me.cd1Print = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPrintPage = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.gridgeneral = New AxFPSpread.AxvaSpread()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.gridgeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdPrintPage)
        Me.GroupBox1.Controls.Add(Me.cmdPrevious)
        Me.GroupBox1.Controls.Add(Me.cmdNext)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(931, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(117, 677)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 379)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 44)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ENTER to move between cells on grids"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 43)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "TAB button to move between controls"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdPrintPage
        '
        Me.cmdPrintPage.Location = New System.Drawing.Point(10, 216)
        Me.cmdPrintPage.Name = "cmdPrintPage"
        Me.cmdPrintPage.Size = New System.Drawing.Size(95, 23)
        Me.cmdPrintPage.TabIndex = 3
        Me.cmdPrintPage.Text = "Print Page"
        Me.cmdPrintPage.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(8, 172)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(97, 23)
        Me.cmdPrevious.TabIndex = 2
        Me.cmdPrevious.Text = "Educator List"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(8, 58)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(97, 23)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "Next Page"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(8, 19)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(97, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.gridgeneral)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(913, 685)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'gridgeneral
        '
        Me.gridgeneral.Location = New System.Drawing.Point(12, 19)
        Me.gridgeneral.Name = "gridgeneral"
        Me.gridgeneral.OcxState = CType(resources.GetObject("gridgeneral.OcxState"), System.Windows.Forms.AxHost.State)
        'The layout that the grid's OcxState held: its size, and headings named from the code.
        Me.gridgeneral.MaxCols = 9 : Me.gridgeneral.MaxRows = 38
        Me.gridgeneral.SetText(0, 3, "category (9)")
        Me.gridgeneral.SetText(0, 4, "title (2), initials (4), surname (8)")
        Me.gridgeneral.SetText(0, 5, "persalno (2), employeenumber (8)")
        Me.gridgeneral.SetText(0, 7, "sace (2)")
        Me.gridgeneral.SetText(0, 8, "genderCD (2), 4.9 citizenship (9)")
        Me.gridgeneral.SetText(0, 9, "4.10 citizenshipcountry (5)")
        Me.gridgeneral.SetText(0, 12, "dateofbirth (2), raceCD (9)")
        Me.gridgeneral.SetText(0, 13, "cellphone (2), telephone_home (8)")
        Me.gridgeneral.SetText(0, 14, "homelanguageCD (9)")
        Me.gridgeneral.SetText(0, 15, "disabilityCD (9)")
        Me.gridgeneral.SetText(0, 16, "DisabilityOther (2)")
        Me.gridgeneral.SetText(0, 18, "actualcategoryCD (9)")
        Me.gridgeneral.SetText(0, 19, "NatureofappointmentCD (9)")
        Me.gridgeneral.SetText(0, 20, "AppointmentDurationCD (9)")
        Me.gridgeneral.SetText(0, 21, "RemunerationCD (9)")
        Me.gridgeneral.SetText(0, 22, "ictusage (9)")
        For r As Integer = 28 To 37
            Me.gridgeneral.SetText(0, r, "CourseName (2), Own (5), Department (6), CourseHours (7), CourseProvider (8)")
        Next
        Me.gridgeneral.Size = New System.Drawing.Size(895, 658)
        Me.gridgeneral.TabIndex = 0
        '
        'frmEducatorData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1060, 693)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEducatorData"
        Me.Text = "4. EDUCATOR INFORMATION - LANMERO CENTRES"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.gridgeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public cd1Print As System.Windows.Forms.PrintDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrintPage As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gridgeneral As AxFPSpread.AxvaSpread
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
