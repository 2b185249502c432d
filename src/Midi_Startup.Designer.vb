<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Midi_Startup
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
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Btn_Midi_Ports_Rescan As System.Windows.Forms.Button
	Friend WithEvents PictureBox_Electone As System.Windows.Forms.PictureBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents Lbl_Default_MIDI As System.Windows.Forms.Label
	Friend WithEvents Btn_Change_MIDI_Default_Device As System.Windows.Forms.Button
	Public WithEvents Lbl_Electone_Model As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Btn_Model_Request As System.Windows.Forms.Button
	Public WithEvents ComboBox_Midi_Out As System.Windows.Forms.ComboBox
	Public WithEvents ComboBox_Midi_In As System.Windows.Forms.ComboBox
	Public WithEvents Btn_Close_Midi As System.Windows.Forms.Button
	Public WithEvents Lbl_Midi_Out As System.Windows.Forms.Label
	Public WithEvents Lbl_Midi_In As System.Windows.Forms.Label
	Public WithEvents Lbl_Port_Msgs As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents Lbl_F8_Counter As System.Windows.Forms.Label
	Friend WithEvents Btn_Midi_Ready As System.Windows.Forms.Button
	Public WithEvents Timer_Save_Timeout As System.Windows.Forms.Timer
	Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
	Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ViewHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Btn_Echo_Midi As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.Btn_Midi_Ports_Rescan = New System.Windows.Forms.Button()
		Me.PictureBox_Electone = New System.Windows.Forms.PictureBox()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.Lbl_Default_MIDI = New System.Windows.Forms.Label()
		Me.Btn_Change_MIDI_Default_Device = New System.Windows.Forms.Button()
		Me.Lbl_Electone_Model = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Btn_Model_Request = New System.Windows.Forms.Button()
		Me.ComboBox_Midi_Out = New System.Windows.Forms.ComboBox()
		Me.ComboBox_Midi_In = New System.Windows.Forms.ComboBox()
		Me.Btn_Close_Midi = New System.Windows.Forms.Button()
		Me.Lbl_Midi_Out = New System.Windows.Forms.Label()
		Me.Lbl_Midi_In = New System.Windows.Forms.Label()
		Me.Lbl_Port_Msgs = New System.Windows.Forms.Label()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.Lbl_F8_Counter = New System.Windows.Forms.Label()
		Me.Btn_Midi_Ready = New System.Windows.Forms.Button()
		Me.Timer_Save_Timeout = New System.Windows.Forms.Timer(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.Btn_Echo_Midi = New System.Windows.Forms.Button()
		CType(Me.PictureBox_Electone, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Btn_Midi_Ports_Rescan
		'
		Me.Btn_Midi_Ports_Rescan.BackColor = System.Drawing.Color.Orange
		Me.Btn_Midi_Ports_Rescan.Cursor = System.Windows.Forms.Cursors.Default
		Me.Btn_Midi_Ports_Rescan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Btn_Midi_Ports_Rescan.Location = New System.Drawing.Point(595, 68)
		Me.Btn_Midi_Ports_Rescan.Name = "Btn_Midi_Ports_Rescan"
		Me.Btn_Midi_Ports_Rescan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Btn_Midi_Ports_Rescan.Size = New System.Drawing.Size(207, 284)
		Me.Btn_Midi_Ports_Rescan.TabIndex = 137
		Me.Btn_Midi_Ports_Rescan.Text = "Click HERE to find Midi Device" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "No Midi device detected" & vbCrLf & vbCrLf & "Plug in Midi devive" & vbCrLf & vbCrLf & "Maybe, turn on organ " & vbCrLf
		Me.Btn_Midi_Ports_Rescan.UseVisualStyleBackColor = False
		'
		'PictureBox_Electone
		'
		Me.PictureBox_Electone.Image = My.Resources.HS8
		Me.PictureBox_Electone.Location = New System.Drawing.Point(466, 68)
		Me.PictureBox_Electone.Name = "PictureBox_Electone"
		Me.PictureBox_Electone.Size = New System.Drawing.Size(124, 117)
		Me.PictureBox_Electone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox_Electone.TabIndex = 142
		Me.PictureBox_Electone.TabStop = False
		'
		'Label22
		'
		Me.Label22.BackColor = System.Drawing.Color.NavajoWhite
		Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label22.Location = New System.Drawing.Point(205, 299)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(124, 25)
		Me.Label22.TabIndex = 140
		Me.Label22.Text = "Default MIDI Device -"
		Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Lbl_Default_MIDI
		'
		Me.Lbl_Default_MIDI.BackColor = System.Drawing.Color.NavajoWhite
		Me.Lbl_Default_MIDI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_Default_MIDI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Lbl_Default_MIDI.Location = New System.Drawing.Point(335, 299)
		Me.Lbl_Default_MIDI.Name = "Lbl_Default_MIDI"
		Me.Lbl_Default_MIDI.Size = New System.Drawing.Size(67, 25)
		Me.Lbl_Default_MIDI.TabIndex = 139
		Me.Lbl_Default_MIDI.Text = "UM-ONE"
		Me.Lbl_Default_MIDI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Btn_Change_MIDI_Default_Device
		'
		Me.Btn_Change_MIDI_Default_Device.BackColor = System.Drawing.Color.NavajoWhite
		Me.Btn_Change_MIDI_Default_Device.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.Btn_Change_MIDI_Default_Device.Location = New System.Drawing.Point(408, 299)
		Me.Btn_Change_MIDI_Default_Device.Name = "Btn_Change_MIDI_Default_Device"
		Me.Btn_Change_MIDI_Default_Device.Size = New System.Drawing.Size(65, 25)
		Me.Btn_Change_MIDI_Default_Device.TabIndex = 141
		Me.Btn_Change_MIDI_Default_Device.Text = "Change"
		Me.Btn_Change_MIDI_Default_Device.UseVisualStyleBackColor = False
		'
		'Lbl_Electone_Model
		'
		Me.Lbl_Electone_Model.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_Electone_Model.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_Electone_Model.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_Electone_Model.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.Lbl_Electone_Model.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_Electone_Model.Location = New System.Drawing.Point(294, 188)
		Me.Lbl_Electone_Model.Name = "Lbl_Electone_Model"
		Me.Lbl_Electone_Model.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_Electone_Model.Size = New System.Drawing.Size(250, 25)
		Me.Lbl_Electone_Model.TabIndex = 138
		Me.Lbl_Electone_Model.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.NavajoWhite
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(205, 188)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(83, 25)
		Me.Label5.TabIndex = 136
		Me.Label5.Text = "Model    -"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Btn_Model_Request
		'
		Me.Btn_Model_Request.BackColor = System.Drawing.Color.NavajoWhite
		Me.Btn_Model_Request.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.Btn_Model_Request.Location = New System.Drawing.Point(550, 188)
		Me.Btn_Model_Request.Name = "Btn_Model_Request"
		Me.Btn_Model_Request.Size = New System.Drawing.Size(40, 25)
		Me.Btn_Model_Request.TabIndex = 135
		Me.Btn_Model_Request.Text = "Test"
		Me.Btn_Model_Request.UseVisualStyleBackColor = False
		'
		'ComboBox_Midi_Out
		'
		Me.ComboBox_Midi_Out.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.ComboBox_Midi_Out.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.ComboBox_Midi_Out.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBox_Midi_Out.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboBox_Midi_Out.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.ComboBox_Midi_Out.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboBox_Midi_Out.Location = New System.Drawing.Point(368, 275)
		Me.ComboBox_Midi_Out.Name = "ComboBox_Midi_Out"
		Me.ComboBox_Midi_Out.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboBox_Midi_Out.Size = New System.Drawing.Size(221, 21)
		Me.ComboBox_Midi_Out.TabIndex = 134
		Me.ComboBox_Midi_Out.Text = "No Midi Out Device"
		'
		'ComboBox_Midi_In
		'
		Me.ComboBox_Midi_In.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.ComboBox_Midi_In.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.ComboBox_Midi_In.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBox_Midi_In.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboBox_Midi_In.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.ComboBox_Midi_In.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboBox_Midi_In.Location = New System.Drawing.Point(368, 246)
		Me.ComboBox_Midi_In.Name = "ComboBox_Midi_In"
		Me.ComboBox_Midi_In.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboBox_Midi_In.Size = New System.Drawing.Size(221, 21)
		Me.ComboBox_Midi_In.TabIndex = 131
		Me.ComboBox_Midi_In.Text = "No Midi In Device"
		'
		'Btn_Close_Midi
		'
		Me.Btn_Close_Midi.BackColor = System.Drawing.SystemColors.Control
		Me.Btn_Close_Midi.Cursor = System.Windows.Forms.Cursors.Default
		Me.Btn_Close_Midi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Btn_Close_Midi.Location = New System.Drawing.Point(204, 246)
		Me.Btn_Close_Midi.Name = "Btn_Close_Midi"
		Me.Btn_Close_Midi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Btn_Close_Midi.Size = New System.Drawing.Size(47, 50)
		Me.Btn_Close_Midi.TabIndex = 130
		Me.Btn_Close_Midi.Text = "Close MIDI Ports"
		Me.Btn_Close_Midi.UseVisualStyleBackColor = False
		'
		'Lbl_Midi_Out
		'
		Me.Lbl_Midi_Out.BackColor = System.Drawing.Color.Gold
		Me.Lbl_Midi_Out.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_Midi_Out.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_Midi_Out.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_Midi_Out.Location = New System.Drawing.Point(289, 274)
		Me.Lbl_Midi_Out.Name = "Lbl_Midi_Out"
		Me.Lbl_Midi_Out.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_Midi_Out.Size = New System.Drawing.Size(73, 22)
		Me.Lbl_Midi_Out.TabIndex = 133
		Me.Lbl_Midi_Out.Text = "MIDI Out"
		Me.Lbl_Midi_Out.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Lbl_Midi_In
		'
		Me.Lbl_Midi_In.BackColor = System.Drawing.Color.Gold
		Me.Lbl_Midi_In.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_Midi_In.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_Midi_In.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_Midi_In.Location = New System.Drawing.Point(289, 246)
		Me.Lbl_Midi_In.Name = "Lbl_Midi_In"
		Me.Lbl_Midi_In.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_Midi_In.Size = New System.Drawing.Size(73, 22)
		Me.Lbl_Midi_In.TabIndex = 132
		Me.Lbl_Midi_In.Text = "MIDI In"
		Me.Lbl_Midi_In.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Lbl_Port_Msgs
		'
		Me.Lbl_Port_Msgs.BackColor = System.Drawing.Color.Gold
		Me.Lbl_Port_Msgs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_Port_Msgs.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_Port_Msgs.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Lbl_Port_Msgs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_Port_Msgs.Location = New System.Drawing.Point(205, 221)
		Me.Lbl_Port_Msgs.Name = "Lbl_Port_Msgs"
		Me.Lbl_Port_Msgs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_Port_Msgs.Size = New System.Drawing.Size(385, 25)
		Me.Lbl_Port_Msgs.TabIndex = 143
		Me.Lbl_Port_Msgs.Text = "Midi Ports Closed - To open, select in combobox below"
		Me.Lbl_Port_Msgs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label20
		'
		Me.Label20.BackColor = System.Drawing.Color.NavajoWhite
		Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label20.Location = New System.Drawing.Point(205, 327)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(384, 25)
		Me.Label20.TabIndex = 145
		Me.Label20.Text = "Heart Beat (F8's) per second from the Electone   ------------->^^^^^^^^^^^     "
		Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Lbl_F8_Counter
		'
		Me.Lbl_F8_Counter.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_F8_Counter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Lbl_F8_Counter.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_F8_Counter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_F8_Counter.Location = New System.Drawing.Point(479, 299)
		Me.Lbl_F8_Counter.Name = "Lbl_F8_Counter"
		Me.Lbl_F8_Counter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_F8_Counter.Size = New System.Drawing.Size(110, 25)
		Me.Lbl_F8_Counter.TabIndex = 144
		Me.Lbl_F8_Counter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.Lbl_F8_Counter, "24 of F8's comes in per one beat")
		'
		'Btn_Midi_Ready
		'
		Me.Btn_Midi_Ready.BackColor = System.Drawing.Color.Orange
		Me.Btn_Midi_Ready.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.Btn_Midi_Ready.Location = New System.Drawing.Point(205, 68)
		Me.Btn_Midi_Ready.Name = "Btn_Midi_Ready"
		Me.Btn_Midi_Ready.Size = New System.Drawing.Size(255, 117)
		Me.Btn_Midi_Ready.TabIndex = 146
		Me.Btn_Midi_Ready.Text = "ORGAN is connected and ready, " & vbCrLf & vbCrLf & "ClLICK HERE TO START"
		Me.Btn_Midi_Ready.UseVisualStyleBackColor = False
		'
		'Timer_Save_Timeout
		'
		Me.Timer_Save_Timeout.Enabled = True
		Me.Timer_Save_Timeout.Interval = 1
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(1029, 24)
		Me.MenuStrip1.TabIndex = 147
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'FileToolStripMenuItem
		'
		Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.ExitToolStripMenuItem1})
		Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
		Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
		Me.FileToolStripMenuItem.Text = "File"
		'
		'ExitToolStripMenuItem
		'
		Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
		Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
		Me.ExitToolStripMenuItem.Text = "Main Screen"
		'
		'ExitToolStripMenuItem1
		'
		Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
		Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
		Me.ExitToolStripMenuItem1.Text = "Exit"
		'
		'HelpToolStripMenuItem
		'
		Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHelpToolStripMenuItem, Me.AboutToolStripMenuItem})
		Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
		Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
		Me.HelpToolStripMenuItem.Text = "Help"
		'
		'ViewHelpToolStripMenuItem
		'
		Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
		Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
		Me.ViewHelpToolStripMenuItem.Text = "View Help"
		'
		'AboutToolStripMenuItem
		'
		Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
		Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
		Me.AboutToolStripMenuItem.Text = "About"
		'
		'Btn_Echo_Midi
		'
		Me.Btn_Echo_Midi.BackColor = System.Drawing.SystemColors.Control
		Me.Btn_Echo_Midi.Cursor = System.Windows.Forms.Cursors.Default
		Me.Btn_Echo_Midi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Btn_Echo_Midi.Location = New System.Drawing.Point(248, 246)
		Me.Btn_Echo_Midi.Name = "Btn_Echo_Midi"
		Me.Btn_Echo_Midi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Btn_Echo_Midi.Size = New System.Drawing.Size(40, 50)
		Me.Btn_Echo_Midi.TabIndex = 148
		Me.Btn_Echo_Midi.Text = "Midi Echo Off"
		Me.Btn_Echo_Midi.UseVisualStyleBackColor = False
		'
		'Midi_Startup
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(255, 224, 192)
		Me.ClientSize = New System.Drawing.Size(1029, 599)
		Me.Controls.Add(Me.Btn_Echo_Midi)
		Me.Controls.Add(Me.Btn_Midi_Ready)
		Me.Controls.Add(Me.Label20)
		Me.Controls.Add(Me.Lbl_F8_Counter)
		Me.Controls.Add(Me.Lbl_Port_Msgs)
		Me.Controls.Add(Me.Btn_Midi_Ports_Rescan)
		Me.Controls.Add(Me.PictureBox_Electone)
		Me.Controls.Add(Me.Label22)
		Me.Controls.Add(Me.Lbl_Default_MIDI)
		Me.Controls.Add(Me.Btn_Change_MIDI_Default_Device)
		Me.Controls.Add(Me.Lbl_Electone_Model)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Btn_Model_Request)
		Me.Controls.Add(Me.ComboBox_Midi_Out)
		Me.Controls.Add(Me.ComboBox_Midi_In)
		Me.Controls.Add(Me.Btn_Close_Midi)
		Me.Controls.Add(Me.Lbl_Midi_Out)
		Me.Controls.Add(Me.Lbl_Midi_In)
		Me.Controls.Add(Me.MenuStrip1)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = "Midi_Startup"
		Me.Text = "Midi_Startup"
		CType(Me.PictureBox_Electone, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
