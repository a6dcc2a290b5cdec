<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataCaptured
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
    Public cd1Print As System.Windows.Forms.PrintDialog
    Public cd1Open As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataCaptured))
        Me.cd1Print = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtEducator = New System.Windows.Forms.TextBox()
        Me.txtLearnerEnrol = New System.Windows.Forms.TextBox()
        Me.txtGeneral = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optEducator = New System.Windows.Forms.RadioButton()
        Me.optLearnerEnrollment = New System.Windows.Forms.RadioButton()
        Me.optGen = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdChangeEMIS = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdSecurity = New System.Windows.Forms.Button()
        Me.cmdMenu = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.gridschools = New AxFPSpread.AxvaSpread()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.gridschools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtEducator)
        Me.GroupBox1.Controls.Add(Me.txtLearnerEnrol)
        Me.GroupBox1.Controls.Add(Me.txtGeneral)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 118)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Total number of Centres with "
        '
        'txtEducator
        '
        Me.txtEducator.Location = New System.Drawing.Point(152, 78)
        Me.txtEducator.Name = "txtEducator"
        Me.txtEducator.Size = New System.Drawing.Size(68, 20)
        Me.txtEducator.TabIndex = 5
        '
        'txtLearnerEnrol
        '
        Me.txtLearnerEnrol.Location = New System.Drawing.Point(152, 52)
        Me.txtLearnerEnrol.Name = "txtLearnerEnrol"
        Me.txtLearnerEnrol.Size = New System.Drawing.Size(68, 20)
        Me.txtLearnerEnrol.TabIndex = 4
        '
        'txtGeneral
        '
        Me.txtGeneral.Location = New System.Drawing.Point(152, 26)
        Me.txtGeneral.Name = "txtGeneral"
        Me.txtGeneral.Size = New System.Drawing.Size(68, 20)
        Me.txtGeneral.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Educator Data"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Learner Enrolment Data"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "General data"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optEducator)
        Me.GroupBox2.Controls.Add(Me.optLearnerEnrollment)
        Me.GroupBox2.Controls.Add(Me.optGen)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(256, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 118)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "View Centres with"
        '
        'optEducator
        '
        Me.optEducator.AutoSize = True
        Me.optEducator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEducator.Location = New System.Drawing.Point(7, 81)
        Me.optEducator.Name = "optEducator"
        Me.optEducator.Size = New System.Drawing.Size(139, 17)
        Me.optEducator.TabIndex = 2
        Me.optEducator.TabStop = True
        Me.optEducator.Text = "Educator Data captured"
        Me.optEducator.UseVisualStyleBackColor = True
        '
        'optLearnerEnrollment
        '
        Me.optLearnerEnrollment.AutoSize = True
        Me.optLearnerEnrollment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLearnerEnrollment.Location = New System.Drawing.Point(7, 55)
        Me.optLearnerEnrollment.Name = "optLearnerEnrollment"
        Me.optLearnerEnrollment.Size = New System.Drawing.Size(176, 17)
        Me.optLearnerEnrollment.TabIndex = 1
        Me.optLearnerEnrollment.TabStop = True
        Me.optLearnerEnrollment.Text = "Learner Enrolment Data capture"
        Me.optLearnerEnrollment.UseVisualStyleBackColor = True
        '
        'optGen
        '
        Me.optGen.AutoSize = True
        Me.optGen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGen.Location = New System.Drawing.Point(7, 29)
        Me.optGen.Name = "optGen"
        Me.optGen.Size = New System.Drawing.Size(133, 17)
        Me.optGen.TabIndex = 0
        Me.optGen.TabStop = True
        Me.optGen.Text = "General Data captured"
        Me.optGen.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.cmdPrint)
        Me.GroupBox3.Controls.Add(Me.cmdExport)
        Me.GroupBox3.Controls.Add(Me.cmdChangeEMIS)
        Me.GroupBox3.Controls.Add(Me.cmdDelete)
        Me.GroupBox3.Controls.Add(Me.cmdSecurity)
        Me.GroupBox3.Controls.Add(Me.cmdMenu)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(657, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 570)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Administration"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdHelp)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 376)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(124, 143)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.Location = New System.Drawing.Point(37, 78)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(49, 47)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 49)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Click on this icon for help in the programmer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdPrint
        '
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Location = New System.Drawing.Point(6, 324)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(124, 23)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.Text = "Print Centre List"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.Location = New System.Drawing.Point(6, 286)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(124, 23)
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "Export to Excel"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdChangeEMIS
        '
        Me.cmdChangeEMIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeEMIS.Location = New System.Drawing.Point(6, 248)
        Me.cmdChangeEMIS.Name = "cmdChangeEMIS"
        Me.cmdChangeEMIS.Size = New System.Drawing.Size(124, 23)
        Me.cmdChangeEMIS.TabIndex = 3
        Me.cmdChangeEMIS.Text = "Update EMIS number"
        Me.cmdChangeEMIS.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(6, 210)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(124, 23)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "Delete Centre"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdSecurity
        '
        Me.cmdSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSecurity.Location = New System.Drawing.Point(6, 71)
        Me.cmdSecurity.Name = "cmdSecurity"
        Me.cmdSecurity.Size = New System.Drawing.Size(124, 23)
        Me.cmdSecurity.TabIndex = 1
        Me.cmdSecurity.Text = "User Management"
        Me.cmdSecurity.UseVisualStyleBackColor = True
        '
        'cmdMenu
        '
        Me.cmdMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu.Location = New System.Drawing.Point(6, 29)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(124, 23)
        Me.cmdMenu.TabIndex = 0
        Me.cmdMenu.Text = "Main Menu"
        Me.cmdMenu.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.gridschools)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 137)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(639, 445)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'gridschools
        '
        Me.gridschools.Location = New System.Drawing.Point(9, 20)
        Me.gridschools.Name = "gridschools"
        Me.gridschools.OcxState = CType(resources.GetObject("gridschools.OcxState"), System.Windows.Forms.AxHost.State)
        Me.gridschools.Size = New System.Drawing.Size(619, 419)
        Me.gridschools.TabIndex = 0
        '
        'frmDataCaptured
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 594)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataCaptured"
        Me.Text = "Tool Administration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.gridschools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEducator As System.Windows.Forms.TextBox
    Friend WithEvents txtLearnerEnrol As System.Windows.Forms.TextBox
    Friend WithEvents txtGeneral As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optEducator As System.Windows.Forms.RadioButton
    Friend WithEvents optLearnerEnrollment As System.Windows.Forms.RadioButton
    Friend WithEvents optGen As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdChangeEMIS As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSecurity As System.Windows.Forms.Button
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents gridschools As AxFPSpread.AxvaSpread
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
End Class
