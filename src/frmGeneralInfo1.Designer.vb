<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneralInfo1
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneralInfo1))
        Me.cd1Print = New System.Windows.Forms.PrintDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPrintPage = New System.Windows.Forms.Button
        Me.cmdMenu = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.gridCentre = New AxFPSpread.AxvaSpread
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.gridCentre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdPrintPage)
        Me.GroupBox1.Controls.Add(Me.cmdMenu)
        Me.GroupBox1.Controls.Add(Me.cmdNext)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Location = New System.Drawing.Point(801, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 627)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 340)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 46)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "ENTER to move between cells on grids"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 277)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 44)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "TAB button to move between controls"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdPrintPage
        '
        Me.cmdPrintPage.Location = New System.Drawing.Point(8, 160)
        Me.cmdPrintPage.Name = "cmdPrintPage"
        Me.cmdPrintPage.Size = New System.Drawing.Size(123, 23)
        Me.cmdPrintPage.TabIndex = 3
        Me.cmdPrintPage.Text = "Print Page"
        Me.cmdPrintPage.UseVisualStyleBackColor = True
        '
        'cmdMenu
        '
        Me.cmdMenu.Location = New System.Drawing.Point(8, 111)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(123, 23)
        Me.cmdMenu.TabIndex = 2
        Me.cmdMenu.Text = "Menu"
        Me.cmdMenu.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(8, 66)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(123, 23)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "Next Page"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(8, 20)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(123, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.gridCentre)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(783, 625)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'gridCentre
        '
        Me.gridCentre.Location = New System.Drawing.Point(6, 19)
        Me.gridCentre.Name = "gridCentre"
        Me.gridCentre.OcxState = CType(resources.GetObject("gridCentre.OcxState"), System.Windows.Forms.AxHost.State)
        'The layout that the grid's OcxState held: its size, and headings named from the code.
        Me.gridCentre.MaxCols = 11 : Me.gridCentre.MaxRows = 37
        Me.gridCentre.SetText(0, 4, "Centres_Name (3)")
        Me.gridCentre.SetText(0, 5, "HostCentre_EmisNo (5)")
        Me.gridCentre.SetText(0, 7, "1.3 AccommodationType 1 (3), 2 (5), 5 (7), 3 (9), 4 (11)")
        Me.gridCentre.SetText(0, 11, "CentreType (3)")
        Me.gridCentre.SetText(0, 12, "BuildingOwnership (3)")
        Me.gridCentre.SetText(0, 13, "Region (3)")
        Me.gridCentre.SetText(0, 14, "District (3)")
        Me.gridCentre.SetText(0, 15, "Circuit (3)")
        Me.gridCentre.SetText(0, 16, "ClosestTown (3)")
        Me.gridCentre.SetText(0, 17, "Distance (3)")
        Me.gridCentre.SetText(0, 20, "Postal_Box (3)")
        Me.gridCentre.SetText(0, 21, "Postal_Bag (3)")
        Me.gridCentre.SetText(0, 22, "Postal_Office (3)")
        Me.gridCentre.SetText(0, 23, "Postal_Town (3), Postal_Code (8)")
        Me.gridCentre.SetText(0, 25, "Physical_Building (3)")
        Me.gridCentre.SetText(0, 26, "Physical_Streetnumber (3)")
        Me.gridCentre.SetText(0, 27, "Physical_Street (3)")
        Me.gridCentre.SetText(0, 28, "Physical_Town (3), Physical_Code (8)")
        Me.gridCentre.SetText(0, 29, "Municipality (3)")
        Me.gridCentre.SetText(0, 30, "CentreManager (3)")
        Me.gridCentre.SetText(0, 31, "Telephone_Number (5)")
        Me.gridCentre.SetText(0, 32, "TeleFax_Number (5)")
        Me.gridCentre.SetText(0, 34, "Telephone_HomeNumber (5)")
        Me.gridCentre.SetText(0, 35, "CellPhone (5)")
        Me.gridCentre.SetText(0, 37, "Email (3)")
        Me.gridCentre.Size = New System.Drawing.Size(765, 590)
        Me.gridCentre.TabIndex = 0
        '
        'frmGeneralInfo1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 649)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGeneralInfo1"
        Me.Text = "General Information"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.gridCentre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPrintPage As System.Windows.Forms.Button
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gridCentre As AxFPSpread.AxvaSpread
#End Region 
End Class
