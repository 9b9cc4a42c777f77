<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUpdatePrep
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtPrevVer As System.Windows.Forms.TextBox
    Public WithEvents txtExeName As System.Windows.Forms.TextBox
    Public WithEvents txtAppTitle As System.Windows.Forms.TextBox
	Public CmnDlgOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents _txtPath_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtPath_0 As System.Windows.Forms.TextBox
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Public WithEvents cmdCompare As System.Windows.Forms.Button
    Public WithEvents _cmdBrowse_1 As System.Windows.Forms.Button
    Public WithEvents _cmdBrowse_0 As System.Windows.Forms.Button
    Public WithEvents filUpdate As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents filOld As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblOld As System.Windows.Forms.Label
	Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents cmdBrowse As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents txtPath As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUpdatePrep))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPrevVer = New System.Windows.Forms.TextBox
        Me.txtExeName = New System.Windows.Forms.TextBox
        Me.txtAppTitle = New System.Windows.Forms.TextBox
        Me.CmnDlgOpen = New System.Windows.Forms.OpenFileDialog
        Me._txtPath_1 = New System.Windows.Forms.TextBox
        Me._txtPath_0 = New System.Windows.Forms.TextBox
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.cmdCompare = New System.Windows.Forms.Button
        Me._cmdBrowse_1 = New System.Windows.Forms.Button
        Me._cmdBrowse_0 = New System.Windows.Forms.Button
        Me.filUpdate = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.filOld = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me._Label2_2 = New System.Windows.Forms.Label
        Me._Label2_1 = New System.Windows.Forms.Label
        Me._Label2_0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblOld = New System.Windows.Forms.Label
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmdBrowse = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.txtPath = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Update Preparation"
        Me.ClientSize = New System.Drawing.Size(879, 679)
        Me.Location = New System.Drawing.Point(3, 20)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("frmUpdatePrep.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmUpdatePrep"
        Me.txtPrevVer.AutoSize = False
        Me.txtPrevVer.Size = New System.Drawing.Size(169, 25)
        Me.txtPrevVer.Location = New System.Drawing.Point(144, 40)
        Me.txtPrevVer.TabIndex = 14
        Me.txtPrevVer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrevVer.AcceptsReturn = True
        Me.txtPrevVer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPrevVer.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrevVer.CausesValidation = True
        Me.txtPrevVer.Enabled = True
        Me.txtPrevVer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrevVer.HideSelection = True
        Me.txtPrevVer.ReadOnly = False
        Me.txtPrevVer.MaxLength = 0
        Me.txtPrevVer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrevVer.MultiLine = False
        Me.txtPrevVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrevVer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPrevVer.TabStop = True
        Me.txtPrevVer.Visible = True
        Me.txtPrevVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPrevVer.Name = "txtPrevVer"
        Me.txtExeName.AutoSize = False
        Me.txtExeName.Size = New System.Drawing.Size(169, 25)
        Me.txtExeName.Location = New System.Drawing.Point(584, 8)
        Me.txtExeName.TabIndex = 12
        Me.txtExeName.Text = "Executable Name"
        Me.txtExeName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExeName.AcceptsReturn = True
        Me.txtExeName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtExeName.BackColor = System.Drawing.SystemColors.Window
        Me.txtExeName.CausesValidation = True
        Me.txtExeName.Enabled = True
        Me.txtExeName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExeName.HideSelection = True
        Me.txtExeName.ReadOnly = False
        Me.txtExeName.MaxLength = 0
        Me.txtExeName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExeName.MultiLine = False
        Me.txtExeName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExeName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtExeName.TabStop = True
        Me.txtExeName.Visible = True
        Me.txtExeName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtExeName.Name = "txtExeName"
        Me.txtAppTitle.AutoSize = False
        Me.txtAppTitle.Size = New System.Drawing.Size(257, 25)
        Me.txtAppTitle.Location = New System.Drawing.Point(144, 8)
        Me.txtAppTitle.TabIndex = 10
        Me.txtAppTitle.Text = "Application Title"
        Me.txtAppTitle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppTitle.AcceptsReturn = True
        Me.txtAppTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAppTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppTitle.CausesValidation = True
        Me.txtAppTitle.Enabled = True
        Me.txtAppTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAppTitle.HideSelection = True
        Me.txtAppTitle.ReadOnly = False
        Me.txtAppTitle.MaxLength = 0
        Me.txtAppTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAppTitle.MultiLine = False
        Me.txtAppTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAppTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAppTitle.TabStop = True
        Me.txtAppTitle.Visible = True
        Me.txtAppTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAppTitle.Name = "txtAppTitle"
        Me._txtPath_1.AutoSize = False
        Me._txtPath_1.Size = New System.Drawing.Size(353, 24)
        Me._txtPath_1.Location = New System.Drawing.Point(504, 104)
        Me._txtPath_1.TabIndex = 9
        Me._txtPath_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPath_1.AcceptsReturn = True
        Me._txtPath_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._txtPath_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPath_1.CausesValidation = True
        Me._txtPath_1.Enabled = True
        Me._txtPath_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtPath_1.HideSelection = True
        Me._txtPath_1.ReadOnly = False
        Me._txtPath_1.MaxLength = 0
        Me._txtPath_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPath_1.MultiLine = False
        Me._txtPath_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPath_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtPath_1.TabStop = True
        Me._txtPath_1.Visible = True
        Me._txtPath_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._txtPath_1.Name = "_txtPath_1"
        Me._txtPath_0.AutoSize = False
        Me._txtPath_0.Size = New System.Drawing.Size(353, 24)
        Me._txtPath_0.Location = New System.Drawing.Point(16, 104)
        Me._txtPath_0.TabIndex = 8
        Me._txtPath_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPath_0.AcceptsReturn = True
        Me._txtPath_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._txtPath_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPath_0.CausesValidation = True
        Me._txtPath_0.Enabled = True
        Me._txtPath_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtPath_0.HideSelection = True
        Me._txtPath_0.ReadOnly = False
        Me._txtPath_0.MaxLength = 0
        Me._txtPath_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPath_0.MultiLine = False
        Me._txtPath_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPath_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtPath_0.TabStop = True
        Me._txtPath_0.Visible = True
        Me._txtPath_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._txtPath_0.Name = "_txtPath_0"
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCreate.Text = "Create Update Set"
        Me.cmdCreate.Enabled = False
        Me.cmdCreate.Size = New System.Drawing.Size(273, 73)
        Me.cmdCreate.Location = New System.Drawing.Point(303, 592)
        Me.cmdCreate.TabIndex = 7
        Me.cmdCreate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreate.CausesValidation = True
        Me.cmdCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreate.TabStop = True
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCompare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCompare.Text = "Compare"
        Me.cmdCompare.Size = New System.Drawing.Size(120, 89)
        Me.cmdCompare.Location = New System.Drawing.Point(376, 184)
        Me.cmdCompare.TabIndex = 6
        Me.cmdCompare.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompare.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompare.CausesValidation = True
        Me.cmdCompare.Enabled = True
        Me.cmdCompare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCompare.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCompare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCompare.TabStop = True
        Me.cmdCompare.Name = "cmdCompare"
        Me._cmdBrowse_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdBrowse_1.Text = "Browse for new files"
        Me._cmdBrowse_1.Size = New System.Drawing.Size(177, 49)
        Me._cmdBrowse_1.Location = New System.Drawing.Point(616, 600)
        Me._cmdBrowse_1.TabIndex = 5
        Me._cmdBrowse_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdBrowse_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBrowse_1.CausesValidation = True
        Me._cmdBrowse_1.Enabled = True
        Me._cmdBrowse_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdBrowse_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBrowse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBrowse_1.TabStop = True
        Me._cmdBrowse_1.Name = "_cmdBrowse_1"
        Me._cmdBrowse_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdBrowse_0.Text = "Browse for old files"
        Me._cmdBrowse_0.Size = New System.Drawing.Size(177, 49)
        Me._cmdBrowse_0.Location = New System.Drawing.Point(80, 600)
        Me._cmdBrowse_0.TabIndex = 4
        Me._cmdBrowse_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdBrowse_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBrowse_0.CausesValidation = True
        Me._cmdBrowse_0.Enabled = True
        Me._cmdBrowse_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdBrowse_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBrowse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBrowse_0.TabStop = True
        Me._cmdBrowse_0.Name = "_cmdBrowse_0"
        Me.filUpdate.Size = New System.Drawing.Size(353, 438)
        Me.filUpdate.Hidden = True
        Me.filUpdate.Location = New System.Drawing.Point(504, 136)
        Me.filUpdate.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.filUpdate.System = True
        Me.filUpdate.TabIndex = 1
        Me.filUpdate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filUpdate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.filUpdate.Archive = True
        Me.filUpdate.BackColor = System.Drawing.SystemColors.Window
        Me.filUpdate.CausesValidation = True
        Me.filUpdate.Enabled = True
        Me.filUpdate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.filUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.filUpdate.Normal = True
        Me.filUpdate.Pattern = "*.*"
        Me.filUpdate.ReadOnly = True
        Me.filUpdate.TabStop = True
        Me.filUpdate.TopIndex = 0
        Me.filUpdate.Visible = True
        Me.filUpdate.Name = "filUpdate"
        Me.filOld.Size = New System.Drawing.Size(353, 438)
        Me.filOld.Hidden = True
        Me.filOld.Location = New System.Drawing.Point(16, 136)
        Me.filOld.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.filOld.System = True
        Me.filOld.TabIndex = 0
        Me.filOld.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filOld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.filOld.Archive = True
        Me.filOld.BackColor = System.Drawing.SystemColors.Window
        Me.filOld.CausesValidation = True
        Me.filOld.Enabled = True
        Me.filOld.ForeColor = System.Drawing.SystemColors.WindowText
        Me.filOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.filOld.Normal = True
        Me.filOld.Pattern = "*.*"
        Me.filOld.ReadOnly = True
        Me.filOld.TabStop = True
        Me.filOld.TopIndex = 0
        Me.filOld.Visible = True
        Me.filOld.Name = "filOld"
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._Label2_2.Text = "Previous App Ver."
        Me._Label2_2.Size = New System.Drawing.Size(129, 25)
        Me._Label2_2.Location = New System.Drawing.Point(16, 40)
        Me._Label2_2.TabIndex = 15
        Me._Label2_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Enabled = True
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.UseMnemonic = True
        Me._Label2_2.Visible = True
        Me._Label2_2.AutoSize = False
        Me._Label2_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._Label2_1.Text = "Executable Name:"
        Me._Label2_1.Size = New System.Drawing.Size(129, 25)
        Me._Label2_1.Location = New System.Drawing.Point(456, 8)
        Me._Label2_1.TabIndex = 13
        Me._Label2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Enabled = True
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.UseMnemonic = True
        Me._Label2_1.Visible = True
        Me._Label2_1.AutoSize = False
        Me._Label2_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._Label2_0.Text = "Application Title:"
        Me._Label2_0.Size = New System.Drawing.Size(129, 25)
        Me._Label2_0.Location = New System.Drawing.Point(16, 8)
        Me._Label2_0.TabIndex = 11
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Enabled = True
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.UseMnemonic = True
        Me._Label2_0.Visible = True
        Me._Label2_0.AutoSize = False
        Me._Label2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_0.Name = "_Label2_0"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Text = "Updated Support Files"
        Me.Label1.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(353, 25)
        Me.Label1.Location = New System.Drawing.Point(504, 80)
        Me.Label1.TabIndex = 3
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Name = "Label1"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblOld.Text = "Old Support Files"
        Me.lblOld.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOld.Size = New System.Drawing.Size(353, 25)
        Me.lblOld.Location = New System.Drawing.Point(16, 80)
        Me.lblOld.TabIndex = 2
        Me.lblOld.BackColor = System.Drawing.SystemColors.Control
        Me.lblOld.Enabled = True
        Me.lblOld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOld.UseMnemonic = True
        Me.lblOld.Visible = True
        Me.lblOld.AutoSize = False
        Me.lblOld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOld.Name = "lblOld"
        Me.Controls.Add(txtPrevVer)
        Me.Controls.Add(txtExeName)
        Me.Controls.Add(txtAppTitle)
        Me.Controls.Add(_txtPath_1)
        Me.Controls.Add(_txtPath_0)
        Me.Controls.Add(cmdCreate)
        Me.Controls.Add(cmdCompare)
        Me.Controls.Add(_cmdBrowse_1)
        Me.Controls.Add(_cmdBrowse_0)
        Me.Controls.Add(filUpdate)
        Me.Controls.Add(filOld)
        Me.Controls.Add(_Label2_2)
        Me.Controls.Add(_Label2_1)
        Me.Controls.Add(_Label2_0)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblOld)
        '
        Label2.SetIndex(_Label2_2, CType(2, Short))
        Label2.SetIndex(_Label2_1, CType(1, Short))
        Label2.SetIndex(_Label2_0, CType(0, Short))
        '
        'cmdBrowse
        '
        cmdBrowse.SetIndex(_cmdBrowse_1, CType(1, Short))
        cmdBrowse.SetIndex(_cmdBrowse_0, CType(0, Short))
        '
        'txtPath
        '
        txtPath.SetIndex(_txtPath_1, CType(1, Short))
        txtPath.SetIndex(_txtPath_0, CType(0, Short))
        CType(Me.txtPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
