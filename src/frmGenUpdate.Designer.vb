<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _DirRoots_1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents _DirRoots_0 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents Dir1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents Progbar As System.Windows.Forms.ProgressBar
	Public WithEvents timFormUnload As System.Windows.Forms.Timer
	Public WithEvents lblUpdater As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenUpdate))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._DirRoots_1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me._DirRoots_0 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.Dir1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.Progbar = New System.Windows.Forms.ProgressBar
        Me.timFormUnload = New System.Windows.Forms.Timer(Me.components)
        Me.lblUpdater = New System.Windows.Forms.Label
        Me.DirRoots = New Microsoft.VisualBasic.Compatibility.VB6.DirListBoxArray(Me.components)
        CType(Me.DirRoots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_DirRoots_1
        '
        Me._DirRoots_1.BackColor = System.Drawing.SystemColors.Window
        Me._DirRoots_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._DirRoots_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._DirRoots_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._DirRoots_1.FormattingEnabled = True
        Me.DirRoots.SetIndex(Me._DirRoots_1, CType(1, Short))
        Me._DirRoots_1.IntegralHeight = False
		Me._DirRoots_1.Location = New System.Drawing.Point(344, 64)
        Me._DirRoots_1.Name = "_DirRoots_1"
		Me._DirRoots_1.Size = New System.Drawing.Size(41, 24)
        Me._DirRoots_1.TabIndex = 5
        Me._DirRoots_1.Visible = False
        '
        '_DirRoots_0
        '
        Me._DirRoots_0.BackColor = System.Drawing.SystemColors.Window
        Me._DirRoots_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._DirRoots_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._DirRoots_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._DirRoots_0.FormattingEnabled = True
        Me.DirRoots.SetIndex(Me._DirRoots_0, CType(0, Short))
        Me._DirRoots_0.IntegralHeight = False
		Me._DirRoots_0.Location = New System.Drawing.Point(280, 64)
        Me._DirRoots_0.Name = "_DirRoots_0"
		Me._DirRoots_0.Size = New System.Drawing.Size(41, 24)
        Me._DirRoots_0.TabIndex = 4
        Me._DirRoots_0.Visible = False
        '
        'Dir1
        '
        Me.Dir1.BackColor = System.Drawing.SystemColors.Window
        Me.Dir1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Dir1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Dir1.FormattingEnabled = True
        Me.Dir1.IntegralHeight = False
		Me.Dir1.Location = New System.Drawing.Point(192, 64)
        Me.Dir1.Name = "Dir1"
		Me.Dir1.Size = New System.Drawing.Size(41, 24)
        Me.Dir1.TabIndex = 3
        Me.Dir1.Visible = False
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
		Me.File1.Location = New System.Drawing.Point(136, 64)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*.*"
		Me.File1.Size = New System.Drawing.Size(33, 4)
        Me.File1.TabIndex = 2
        Me.File1.Visible = False
        '
        'Progbar
        '
		Me.Progbar.Location = New System.Drawing.Point(17, 32)
        Me.Progbar.Name = "Progbar"
		Me.Progbar.Size = New System.Drawing.Size(441, 25)
        Me.Progbar.TabIndex = 0
        '
        'timFormUnload
        '
        Me.timFormUnload.Interval = 10
        '
        'lblUpdater
        '
        Me.lblUpdater.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdater.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpdater.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdater.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUpdater.Location = New System.Drawing.Point(33, 8)
        Me.lblUpdater.Name = "lblUpdater"
        Me.lblUpdater.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUpdater.Size = New System.Drawing.Size(409, 17)
        Me.lblUpdater.TabIndex = 1
        Me.lblUpdater.Text = "Updating..."
        '
        'frmGenUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(468, 78)
        Me.Controls.Add(Me._DirRoots_1)
        Me.Controls.Add(Me._DirRoots_0)
        Me.Controls.Add(Me.Dir1)
        Me.Controls.Add(Me.File1)
        Me.Controls.Add(Me.Progbar)
        Me.Controls.Add(Me.lblUpdater)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 20)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenUpdate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Generic Update"
        CType(Me.DirRoots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents DirRoots As Microsoft.VisualBasic.Compatibility.VB6.DirListBoxArray
End Class
