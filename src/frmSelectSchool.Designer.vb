<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectSchool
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
    Public cd1Print As PrintDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectSchool))
        Me.cd1Print = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSchoolName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optName = New System.Windows.Forms.RadioButton()
        Me.optEMIS = New System.Windows.Forms.RadioButton()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdMenu5 = New System.Windows.Forms.Button()
        Me.cmdMenu4 = New System.Windows.Forms.Button()
        Me.cmdMenu3 = New System.Windows.Forms.Button()
        Me.cmdMenu2 = New System.Windows.Forms.Button()
        Me.cmdMenu1 = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.gridSchools = New AxFPSpread.AxvaSpread()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdDone = New System.Windows.Forms.Button()
        Me.cmdprevious = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdAdministration = New System.Windows.Forms.Button()
        Me.btnAnnexure = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.gridSchools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSchoolName)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 82)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Centre"
        '
        'txtSchoolName
        '
        Me.txtSchoolName.Location = New System.Drawing.Point(6, 49)
        Me.txtSchoolName.Name = "txtSchoolName"
        Me.txtSchoolName.Size = New System.Drawing.Size(286, 20)
        Me.txtSchoolName.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.optName)
        Me.GroupBox2.Controls.Add(Me.optEMIS)
        Me.GroupBox2.Controls.Add(Me.cmdSearch)
        Me.GroupBox2.Controls.Add(Me.txtSearch)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(312, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 82)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search for a Centre"
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(199, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(66, 17)
        Me.optAll.TabIndex = 5
        Me.optAll.TabStop = True
        Me.optAll.Text = "Show All"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'optName
        '
        Me.optName.AutoSize = True
        Me.optName.Location = New System.Drawing.Point(106, 20)
        Me.optName.Name = "optName"
        Me.optName.Size = New System.Drawing.Size(87, 17)
        Me.optName.TabIndex = 4
        Me.optName.TabStop = True
        Me.optName.Text = "Centre Name"
        Me.optName.UseVisualStyleBackColor = True
        '
        'optEMIS
        '
        Me.optEMIS.AutoSize = True
        Me.optEMIS.Location = New System.Drawing.Point(9, 20)
        Me.optEMIS.Name = "optEMIS"
        Me.optEMIS.Size = New System.Drawing.Size(91, 17)
        Me.optEMIS.TabIndex = 3
        Me.optEMIS.TabStop = True
        Me.optEMIS.Text = "EMIS Number"
        Me.optEMIS.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(232, 47)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(40, 23)
        Me.cmdSearch.TabIndex = 2
        Me.cmdSearch.Text = "GO"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(71, 49)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(155, 20)
        Me.txtSearch.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Search for:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnAnnexure)
        Me.GroupBox3.Controls.Add(Me.cmdMenu5)
        Me.GroupBox3.Controls.Add(Me.cmdMenu4)
        Me.GroupBox3.Controls.Add(Me.cmdMenu3)
        Me.GroupBox3.Controls.Add(Me.cmdMenu2)
        Me.GroupBox3.Controls.Add(Me.cmdMenu1)
        Me.GroupBox3.Controls.Add(Me.cmdNew)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(634, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 285)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Data Capture"
        '
        'cmdMenu5
        '
        Me.cmdMenu5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu5.Location = New System.Drawing.Point(6, 211)
        Me.cmdMenu5.Name = "cmdMenu5"
        Me.cmdMenu5.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu5.TabIndex = 5
        Me.cmdMenu5.Text = "Satellite Information"
        Me.cmdMenu5.UseVisualStyleBackColor = True
        '
        'cmdMenu4
        '
        Me.cmdMenu4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu4.Location = New System.Drawing.Point(8, 171)
        Me.cmdMenu4.Name = "cmdMenu4"
        Me.cmdMenu4.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu4.TabIndex = 4
        Me.cmdMenu4.Text = "Educator Information"
        Me.cmdMenu4.UseVisualStyleBackColor = True
        '
        'cmdMenu3
        '
        Me.cmdMenu3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu3.Location = New System.Drawing.Point(8, 136)
        Me.cmdMenu3.Name = "cmdMenu3"
        Me.cmdMenu3.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu3.TabIndex = 3
        Me.cmdMenu3.Text = "Learner Information"
        Me.cmdMenu3.UseVisualStyleBackColor = True
        '
        'cmdMenu2
        '
        Me.cmdMenu2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu2.Location = New System.Drawing.Point(7, 101)
        Me.cmdMenu2.Name = "cmdMenu2"
        Me.cmdMenu2.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu2.TabIndex = 2
        Me.cmdMenu2.Text = "Staff Information"
        Me.cmdMenu2.UseVisualStyleBackColor = True
        '
        'cmdMenu1
        '
        Me.cmdMenu1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu1.Location = New System.Drawing.Point(7, 65)
        Me.cmdMenu1.Name = "cmdMenu1"
        Me.cmdMenu1.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu1.TabIndex = 1
        Me.cmdMenu1.Text = "General Information"
        Me.cmdMenu1.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(7, 32)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(123, 23)
        Me.cmdNew.TabIndex = 0
        Me.cmdNew.Text = "Add New Centre"
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.gridSchools)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(616, 577)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'gridSchools
        '
        Me.gridSchools.Location = New System.Drawing.Point(7, 132)
        Me.gridSchools.Name = "gridSchools"
        Me.gridSchools.OcxState = CType(resources.GetObject("gridSchools.OcxState"), System.Windows.Forms.AxHost.State)
        Me.gridSchools.Size = New System.Drawing.Size(603, 439)
        Me.gridSchools.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(354, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(211, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Click on Column Header to sort the column."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(249, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "CLICK on a centre name to select a centre"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.cmdDone)
        Me.GroupBox5.Controls.Add(Me.cmdprevious)
        Me.GroupBox5.Controls.Add(Me.cmdPrint)
        Me.GroupBox5.Controls.Add(Me.cmdAdministration)
        Me.GroupBox5.Location = New System.Drawing.Point(635, 304)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(143, 285)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 98)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "If a province wishes to double capture then specific users must be setup as Capt" & _
    "urer 2 under Administrative functions"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdDone
        '
        Me.cmdDone.Location = New System.Drawing.Point(7, 246)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(130, 23)
        Me.cmdDone.TabIndex = 3
        Me.cmdDone.Text = "Exit Programme"
        Me.cmdDone.UseVisualStyleBackColor = True
        '
        'cmdprevious
        '
        Me.cmdprevious.Location = New System.Drawing.Point(7, 207)
        Me.cmdprevious.Name = "cmdprevious"
        Me.cmdprevious.Size = New System.Drawing.Size(130, 23)
        Me.cmdprevious.TabIndex = 2
        Me.cmdprevious.Text = "Return to login Screen"
        Me.cmdprevious.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(7, 59)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(130, 23)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Print LANMERO Centre List"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdAdministration
        '
        Me.cmdAdministration.Location = New System.Drawing.Point(7, 20)
        Me.cmdAdministration.Name = "cmdAdministration"
        Me.cmdAdministration.Size = New System.Drawing.Size(130, 23)
        Me.cmdAdministration.TabIndex = 0
        Me.cmdAdministration.Text = "Administrative Functions"
        Me.cmdAdministration.UseVisualStyleBackColor = True
        '
        'btnAnnexure
        '
        Me.btnAnnexure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnexure.Location = New System.Drawing.Point(8, 248)
        Me.btnAnnexure.Name = "btnAnnexure"
        Me.btnAnnexure.Size = New System.Drawing.Size(123, 23)
        Me.btnAnnexure.TabIndex = 6
        Me.btnAnnexure.Text = "Annexure A"
        Me.btnAnnexure.UseVisualStyleBackColor = True
        '
        'frmSelectSchool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 600)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectSchool"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANMERO Annual Survey : (Select Centre)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.gridSchools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSchoolName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optName As System.Windows.Forms.RadioButton
    Friend WithEvents optEMIS As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMenu5 As System.Windows.Forms.Button
    Friend WithEvents cmdMenu4 As System.Windows.Forms.Button
    Friend WithEvents cmdMenu3 As System.Windows.Forms.Button
    Friend WithEvents cmdMenu2 As System.Windows.Forms.Button
    Friend WithEvents cmdMenu1 As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents gridSchools As AxFPSpread.AxvaSpread
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdDone As System.Windows.Forms.Button
    Friend WithEvents cmdprevious As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdAdministration As System.Windows.Forms.Button
    Friend WithEvents btnAnnexure As System.Windows.Forms.Button
End Class
