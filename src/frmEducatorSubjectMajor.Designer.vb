<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEducatorSubjectMajor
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEducatorSubjectMajor))
Me.cd1Print = New System.Windows.Forms.PrintDialog()
Me.GroupBox1 = New System.Windows.Forms.GroupBox
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.cmdPrintPage = New System.Windows.Forms.Button
Me.cmdEducatorList = New System.Windows.Forms.Button
Me.cmdNext = New System.Windows.Forms.Button
Me.cmdSave = New System.Windows.Forms.Button
Me.GroupBox2 = New System.Windows.Forms.GroupBox
Me.gridQual = New AxFPSpread.AxvaSpread
Me.GroupBox1.SuspendLayout()
Me.GroupBox2.SuspendLayout()
CType(Me.gridQual, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'GroupBox1
'
Me.GroupBox1.Controls.Add(Me.Label2)
Me.GroupBox1.Controls.Add(Me.Label1)
Me.GroupBox1.Controls.Add(Me.cmdPrintPage)
Me.GroupBox1.Controls.Add(Me.cmdEducatorList)
Me.GroupBox1.Controls.Add(Me.cmdNext)
Me.GroupBox1.Controls.Add(Me.cmdSave)
Me.GroupBox1.Location = New System.Drawing.Point(658, 12)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(134, 617)
Me.GroupBox1.TabIndex = 0
Me.GroupBox1.TabStop = False
'
'Label2
'
Me.Label2.Location = New System.Drawing.Point(23, 374)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(97, 43)
Me.Label2.TabIndex = 5
Me.Label2.Text = "ENTER to move between cells on grids"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'Label1
'
Me.Label1.Location = New System.Drawing.Point(20, 316)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(100, 45)
Me.Label1.TabIndex = 4
Me.Label1.Text = "TAB button to move between controls"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'cmdPrintPage
'
Me.cmdPrintPage.Location = New System.Drawing.Point(8, 230)
Me.cmdPrintPage.Name = "cmdPrintPage"
Me.cmdPrintPage.Size = New System.Drawing.Size(123, 23)
Me.cmdPrintPage.TabIndex = 3
Me.cmdPrintPage.Text = "Print Page"
Me.cmdPrintPage.UseVisualStyleBackColor = True
'
'cmdEducatorList
'
Me.cmdEducatorList.Location = New System.Drawing.Point(8, 189)
Me.cmdEducatorList.Name = "cmdEducatorList"
Me.cmdEducatorList.Size = New System.Drawing.Size(123, 23)
Me.cmdEducatorList.TabIndex = 2
Me.cmdEducatorList.Text = "Educator List"
Me.cmdEducatorList.UseVisualStyleBackColor = True
'
'cmdNext
'
Me.cmdNext.Location = New System.Drawing.Point(8, 62)
Me.cmdNext.Name = "cmdNext"
Me.cmdNext.Size = New System.Drawing.Size(123, 23)
Me.cmdNext.TabIndex = 1
Me.cmdNext.Text = "Next Page"
Me.cmdNext.UseVisualStyleBackColor = True
'
'cmdSave
'
Me.cmdSave.Location = New System.Drawing.Point(8, 19)
Me.cmdSave.Name = "cmdSave"
Me.cmdSave.Size = New System.Drawing.Size(123, 23)
Me.cmdSave.TabIndex = 0
Me.cmdSave.Text = "Save"
Me.cmdSave.UseVisualStyleBackColor = True
'
'GroupBox2
'
Me.GroupBox2.Controls.Add(Me.gridQual)
Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
Me.GroupBox2.Name = "GroupBox2"
Me.GroupBox2.Size = New System.Drawing.Size(640, 617)
Me.GroupBox2.TabIndex = 1
Me.GroupBox2.TabStop = False
'
'gridQual
'
Me.gridQual.Location = New System.Drawing.Point(6, 19)
Me.gridQual.Name = "gridQual"
Me.gridQual.OcxState = CType(resources.GetObject("gridQual.OcxState"), System.Windows.Forms.AxHost.State)
'The layout that the grid's OcxState held: its size, headings named from the code, and each tick row's qualification code in column 1; rows 9, 23 and 28 are headings.
Me.gridQual.MaxCols = 9 : Me.gridQual.MaxRows = 38
Me.gridQual.SetText(0, 3, "qualificationCategory (3)")
For r As Integer = 7 To 38
    Dim code As Integer = r - If(r < 9, 6, If(r < 23, 7, If(r < 28, 8, 9)))
    If r <> 9 AndAlso r <> 23 AndAlso r <> 28 Then Me.gridQual.SetText(1, r, code) : Me.gridQual.SetText(0, r, "qualificationCD " & code & " (3)")
Next
Me.gridQual.Size = New System.Drawing.Size(628, 592)
Me.gridQual.TabIndex = 0
'
'frmEducatorSubjectMajor
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(805, 646)
Me.Controls.Add(Me.GroupBox2)
Me.Controls.Add(Me.GroupBox1)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "frmEducatorSubjectMajor"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "4. EDUCATOR INFORMATION"
Me.GroupBox1.ResumeLayout(False)
Me.GroupBox2.ResumeLayout(False)
CType(Me.gridQual, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPrintPage As System.Windows.Forms.Button
    Friend WithEvents cmdEducatorList As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
	Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents gridQual As AxFPSpread.AxvaSpread
#End Region
End Class
