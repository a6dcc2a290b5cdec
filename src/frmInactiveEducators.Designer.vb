<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInactiveEducators
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try 
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
	Finally 
		MyBase.Dispose(Disposing)
	End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public cd1Print As System.Windows.Forms.PrintDialog
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
	Friend WithEvents cmdRestore As System.Windows.Forms.Button
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents gridEducator As AxFPSpread.AxvaSpread
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdHelp As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInactiveEducators))
		Me.cd1Print = New System.Windows.Forms.PrintDialog
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdRestore = New System.Windows.Forms.Button
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.gridEducator = New AxFPSpread.AxvaSpread
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me.gridEducator, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.GroupBox3)
		Me.GroupBox1.Controls.Add(Me.cmdPrint)
		Me.GroupBox1.Controls.Add(Me.cmdClose)
		Me.GroupBox1.Controls.Add(Me.cmdDelete)
		Me.GroupBox1.Controls.Add(Me.cmdRestore)
		Me.GroupBox1.Location = New System.Drawing.Point(679, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(136, 570)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.cmdHelp)
		Me.GroupBox3.Controls.Add(Me.Label2)
		Me.GroupBox3.Location = New System.Drawing.Point(7, 430)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(123, 134)
		Me.GroupBox3.TabIndex = 4
		Me.GroupBox3.TabStop = False
		'
		'cmdHelp
		'
		Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
		Me.cmdHelp.Location = New System.Drawing.Point(37, 73)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(47, 41)
		Me.cmdHelp.TabIndex = 1
		Me.cmdHelp.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(18, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(86, 44)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Click on this icon for help in the programme"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdPrint
		'
		Me.cmdPrint.Location = New System.Drawing.Point(7, 137)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(123, 23)
		Me.cmdPrint.TabIndex = 3
		Me.cmdPrint.Text = "Print Educator List"
		Me.cmdPrint.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(7, 97)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(123, 23)
		Me.cmdClose.TabIndex = 2
		Me.cmdClose.Text = "Educator List"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'cmdDelete
		'
		Me.cmdDelete.Location = New System.Drawing.Point(7, 59)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(123, 23)
		Me.cmdDelete.TabIndex = 1
		Me.cmdDelete.Text = "Delete Educator"
		Me.cmdDelete.UseVisualStyleBackColor = True
		'
		'cmdRestore
		'
		Me.cmdRestore.Location = New System.Drawing.Point(7, 20)
		Me.cmdRestore.Name = "cmdRestore"
		Me.cmdRestore.Size = New System.Drawing.Size(123, 23)
		Me.cmdRestore.TabIndex = 0
		Me.cmdRestore.Text = "Restore Educators"
		Me.cmdRestore.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.gridEducator)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(661, 570)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(7, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(275, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Check Educators you want to delete or restore."
		'
		'gridEducator
		'
		Me.gridEducator.Location = New System.Drawing.Point(7, 47)
		Me.gridEducator.Name = "gridEducator"
		Me.gridEducator.OcxState = CType(resources.GetObject("gridEducator.OcxState"), System.Windows.Forms.AxHost.State)
		'The layout that the grid's OcxState held: its size, a heading named from the code, and column 4 ticks a restore and column 5 a delete.
		Me.gridEducator.MaxCols = 5 : Me.gridEducator.MaxRows = 100
		Me.gridEducator.SetText(4, 0, "ActiveStatus")
		Me.gridEducator.Col = 4 : Me.gridEducator.Col2 = 5 : Me.gridEducator.Row = 1 : Me.gridEducator.Row2 = 100
		Me.gridEducator.BlockMode = True : Me.gridEducator.CellType = FPSpread.CellTypeConstants.CellTypeCheckBox : Me.gridEducator.BlockMode = False
		Me.gridEducator.Size = New System.Drawing.Size(637, 517)
		Me.gridEducator.TabIndex = 0
		'
		'frmInactiveEducators
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(827, 594)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmInactiveEducators"
		Me.Text = "EDUCATOR LIST"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		CType(Me.gridEducator, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
