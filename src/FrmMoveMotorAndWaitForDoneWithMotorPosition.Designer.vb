Partial Class FrmMoveMotorAndWaitForDoneWithMotorPosition
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents CmbDirection As System.Windows.Forms.ComboBox
	Public WithEvents TxtDistance As System.Windows.Forms.TextBox
	Public WithEvents CmbMotorNum As System.Windows.Forms.ComboBox
	Public WithEvents CmdExampleRun As System.Windows.Forms.Button
	Public WithEvents TxtCommandsSent As System.Windows.Forms.TextBox
	Public WithEvents LblEndPosition As System.Windows.Forms.Label
	Public WithEvents LblStartPosition As System.Windows.Forms.Label
	Public WithEvents LblDirection As System.Windows.Forms.Label
	Public WithEvents LblMotorNum As System.Windows.Forms.Label
	Public WithEvents LblDistance As System.Windows.Forms.Label
	Public WithEvents LblCommandsSent As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ToolTip1.Active = True
		Me.CmbDirection = New System.Windows.Forms.ComboBox
		Me.TxtDistance = New System.Windows.Forms.TextBox
		Me.CmbMotorNum = New System.Windows.Forms.ComboBox
		Me.CmdExampleRun = New System.Windows.Forms.Button
		Me.TxtCommandsSent = New System.Windows.Forms.TextBox
		Me.LblEndPosition = New System.Windows.Forms.Label
		Me.LblStartPosition = New System.Windows.Forms.Label
		Me.LblDirection = New System.Windows.Forms.Label
		Me.LblDistance = New System.Windows.Forms.Label
		Me.LblMotorNum = New System.Windows.Forms.Label
		Me.LblCommandsSent = New System.Windows.Forms.Label
		Me.Text = "Move Motor and Wait for Done"
		Me.ClientSize = New System.Drawing.Size(548, 492)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "FrmMoveMotorAndWaitForDoneWithMotorPosition"
		Me.CmbDirection.Size = New System.Drawing.Size(81, 21)
		Me.CmbDirection.Location = New System.Drawing.Point(56, 72)
		Me.CmbDirection.TabIndex = 7
		Me.CmbDirection.Text = "Combo1"
		Me.CmbDirection.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmbDirection.BackColor = System.Drawing.SystemColors.Window
		Me.CmbDirection.CausesValidation = True
		Me.CmbDirection.Enabled = True
		Me.CmbDirection.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbDirection.IntegralHeight = True
		Me.CmbDirection.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbDirection.Sorted = False
		Me.CmbDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me.CmbDirection.TabStop = True
		Me.CmbDirection.Visible = True
		Me.CmbDirection.Name = "CmbDirection"
		Me.TxtDistance.AutoSize = False
		Me.TxtDistance.Size = New System.Drawing.Size(49, 19)
		Me.TxtDistance.Location = New System.Drawing.Point(56, 40)
		Me.TxtDistance.TabIndex = 6
		Me.TxtDistance.Text = "400"
		Me.TxtDistance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtDistance.AcceptsReturn = True
		Me.TxtDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TxtDistance.BackColor = System.Drawing.SystemColors.Window
		Me.TxtDistance.CausesValidation = True
		Me.TxtDistance.Enabled = True
		Me.TxtDistance.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtDistance.HideSelection = True
		Me.TxtDistance.ReadOnly = False
		Me.TxtDistance.Maxlength = 0
		Me.TxtDistance.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtDistance.MultiLine = False
		Me.TxtDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtDistance.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.TxtDistance.TabStop = True
		Me.TxtDistance.Visible = True
		Me.TxtDistance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TxtDistance.Name = "TxtDistance"
		Me.CmbMotorNum.Size = New System.Drawing.Size(33, 21)
		Me.CmbMotorNum.Location = New System.Drawing.Point(80, 8)
		Me.CmbMotorNum.TabIndex = 3
		Me.CmbMotorNum.Text = "Combo1"
		Me.CmbMotorNum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmbMotorNum.BackColor = System.Drawing.SystemColors.Window
		Me.CmbMotorNum.CausesValidation = True
		Me.CmbMotorNum.Enabled = True
		Me.CmbMotorNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbMotorNum.IntegralHeight = True
		Me.CmbMotorNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbMotorNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbMotorNum.Sorted = False
		Me.CmbMotorNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me.CmbMotorNum.TabStop = True
		Me.CmbMotorNum.Visible = True
		Me.CmbMotorNum.Name = "CmbMotorNum"
		Me.CmdExampleRun.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CmdExampleRun.Text = "Run Example"
		Me.CmdExampleRun.Size = New System.Drawing.Size(105, 33)
		Me.CmdExampleRun.Location = New System.Drawing.Point(128, 128)
		Me.CmdExampleRun.TabIndex = 1
		Me.CmdExampleRun.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdExampleRun.BackColor = System.Drawing.SystemColors.Control
		Me.CmdExampleRun.CausesValidation = True
		Me.CmdExampleRun.Enabled = True
		Me.CmdExampleRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdExampleRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdExampleRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdExampleRun.TabStop = True
		Me.CmdExampleRun.Name = "CmdExampleRun"
		Me.TxtCommandsSent.AutoSize = False
		Me.TxtCommandsSent.Size = New System.Drawing.Size(369, 241)
		Me.TxtCommandsSent.Location = New System.Drawing.Point(8, 208)
		Me.TxtCommandsSent.MultiLine = True
		Me.TxtCommandsSent.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.TxtCommandsSent.WordWrap = False
		Me.TxtCommandsSent.TabIndex = 0
		Me.TxtCommandsSent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtCommandsSent.AcceptsReturn = True
		Me.TxtCommandsSent.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TxtCommandsSent.BackColor = System.Drawing.SystemColors.Window
		Me.TxtCommandsSent.CausesValidation = True
		Me.TxtCommandsSent.Enabled = True
		Me.TxtCommandsSent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtCommandsSent.HideSelection = True
		Me.TxtCommandsSent.ReadOnly = False
		Me.TxtCommandsSent.Maxlength = 0
		Me.TxtCommandsSent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtCommandsSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtCommandsSent.TabStop = True
		Me.TxtCommandsSent.Visible = True
		Me.TxtCommandsSent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TxtCommandsSent.Name = "TxtCommandsSent"
		Me.LblEndPosition.Text = "End Position 000000000"
		Me.LblEndPosition.Size = New System.Drawing.Size(129, 17)
		Me.LblEndPosition.Location = New System.Drawing.Point(192, 32)
		Me.LblEndPosition.TabIndex = 10
		Me.LblEndPosition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblEndPosition.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblEndPosition.BackColor = System.Drawing.SystemColors.Control
		Me.LblEndPosition.Enabled = True
		Me.LblEndPosition.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblEndPosition.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblEndPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblEndPosition.UseMnemonic = True
		Me.LblEndPosition.Visible = True
		Me.LblEndPosition.AutoSize = False
		Me.LblEndPosition.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblEndPosition.Name = "LblEndPosition"
		Me.LblStartPosition.Text = "Start Position 000000000"
		Me.LblStartPosition.Size = New System.Drawing.Size(129, 17)
		Me.LblStartPosition.Location = New System.Drawing.Point(192, 8)
		Me.LblStartPosition.TabIndex = 9
		Me.LblStartPosition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblStartPosition.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblStartPosition.BackColor = System.Drawing.SystemColors.Control
		Me.LblStartPosition.Enabled = True
		Me.LblStartPosition.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblStartPosition.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblStartPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblStartPosition.UseMnemonic = True
		Me.LblStartPosition.Visible = True
		Me.LblStartPosition.AutoSize = False
		Me.LblStartPosition.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblStartPosition.Name = "LblStartPosition"
		Me.LblDirection.Text = "Direction"
		Me.LblDirection.Size = New System.Drawing.Size(49, 17)
		Me.LblDirection.Location = New System.Drawing.Point(8, 72)
		Me.LblDirection.TabIndex = 8
		Me.LblDirection.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblDirection.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblDirection.BackColor = System.Drawing.SystemColors.Control
		Me.LblDirection.Enabled = True
		Me.LblDirection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblDirection.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblDirection.UseMnemonic = True
		Me.LblDirection.Visible = True
		Me.LblDirection.AutoSize = False
		Me.LblDirection.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblDirection.Name = "LblDirection"
		Me.LblDistance.Text = "Distance"
		Me.LblDistance.Size = New System.Drawing.Size(49, 17)
		Me.LblDistance.Location = New System.Drawing.Point(8, 40)
		Me.LblDistance.TabIndex = 5
		Me.LblDistance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblDistance.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblDistance.BackColor = System.Drawing.SystemColors.Control
		Me.LblDistance.Enabled = True
		Me.LblDistance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblDistance.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblDistance.UseMnemonic = True
		Me.LblDistance.Visible = True
		Me.LblDistance.AutoSize = False
		Me.LblDistance.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblDistance.Name = "LblDistance"
		Me.LblMotorNum.Text = "Motor Number"
		Me.LblMotorNum.Size = New System.Drawing.Size(81, 17)
		Me.LblMotorNum.Location = New System.Drawing.Point(8, 8)
		Me.LblMotorNum.TabIndex = 4
		Me.LblMotorNum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblMotorNum.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblMotorNum.BackColor = System.Drawing.SystemColors.Control
		Me.LblMotorNum.Enabled = True
		Me.LblMotorNum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblMotorNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblMotorNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblMotorNum.UseMnemonic = True
		Me.LblMotorNum.Visible = True
		Me.LblMotorNum.AutoSize = False
		Me.LblMotorNum.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblMotorNum.Name = "LblMotorNum"
		Me.LblCommandsSent.Text = "Commands Sent to VXM"
		Me.LblCommandsSent.Size = New System.Drawing.Size(137, 17)
		Me.LblCommandsSent.Location = New System.Drawing.Point(8, 192)
		Me.LblCommandsSent.TabIndex = 2
		Me.LblCommandsSent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblCommandsSent.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.LblCommandsSent.BackColor = System.Drawing.SystemColors.Control
		Me.LblCommandsSent.Enabled = True
		Me.LblCommandsSent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblCommandsSent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblCommandsSent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblCommandsSent.UseMnemonic = True
		Me.LblCommandsSent.Visible = True
		Me.LblCommandsSent.AutoSize = False
		Me.LblCommandsSent.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.LblCommandsSent.Name = "LblCommandsSent"
		Me.Controls.Add(CmbDirection)
		Me.Controls.Add(TxtDistance)
		Me.Controls.Add(CmbMotorNum)
		Me.Controls.Add(CmdExampleRun)
		Me.Controls.Add(TxtCommandsSent)
		Me.Controls.Add(LblEndPosition)
		Me.Controls.Add(LblStartPosition)
		Me.Controls.Add(LblDirection)
		Me.Controls.Add(LblDistance)
		Me.Controls.Add(LblMotorNum)
		Me.Controls.Add(LblCommandsSent)
	End Sub
#End Region
End Class
