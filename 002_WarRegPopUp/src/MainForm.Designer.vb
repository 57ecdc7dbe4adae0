<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MainForm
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
	Public WithEvents SerialNumber_Edt As System.Windows.Forms.TextBox
    Public WithEvents RegisterNow_But As System.Windows.Forms.Button
    Public WithEvents ShowAgain_Ckb As System.Windows.Forms.CheckBox
    Public WithEvents Exit_But As System.Windows.Forms.Button
    Public WithEvents Msg1_Lbl As System.Windows.Forms.Label
    Public WithEvents Secret_Lbl As System.Windows.Forms.Label
    Public WithEvents Msg2_Lbl As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SerialNumber_Edt = New System.Windows.Forms.TextBox
        Me.RegisterNow_But = New System.Windows.Forms.Button
        Me.ShowAgain_Ckb = New System.Windows.Forms.CheckBox
        Me.Exit_But = New System.Windows.Forms.Button
        Me.Msg1_Lbl = New System.Windows.Forms.Label
        Me.Secret_Lbl = New System.Windows.Forms.Label
        Me.SerialNumber_Lbl = New System.Windows.Forms.Label
        Me.Msg2_Lbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SerialNumber_Edt
        '
        Me.SerialNumber_Edt.AcceptsReturn = True
        Me.SerialNumber_Edt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SerialNumber_Edt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SerialNumber_Edt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SerialNumber_Edt.Location = New System.Drawing.Point(53, 417)
        Me.SerialNumber_Edt.MaxLength = 0
        Me.SerialNumber_Edt.Name = "SerialNumber_Edt"
        Me.SerialNumber_Edt.ReadOnly = True
        Me.SerialNumber_Edt.Size = New System.Drawing.Size(260, 22)
        Me.SerialNumber_Edt.TabIndex = 3
        Me.SerialNumber_Edt.Visible = False
        '
        'RegisterNow_But
        '
        Me.RegisterNow_But.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RegisterNow_But.Cursor = System.Windows.Forms.Cursors.Default
        Me.RegisterNow_But.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlText
        Me.RegisterNow_But.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.RegisterNow_But.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window
        Me.RegisterNow_But.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RegisterNow_But.Location = New System.Drawing.Point(28, 322)
        Me.RegisterNow_But.Name = "RegisterNow_But"
        Me.RegisterNow_But.Size = New System.Drawing.Size(200, 40)
        Me.RegisterNow_But.TabIndex = 0
        Me.RegisterNow_But.Text = "Go to the Alririo support site"
        Me.RegisterNow_But.UseVisualStyleBackColor = False
        '
        'ShowAgain_Ckb
        '
        Me.ShowAgain_Ckb.BackColor = System.Drawing.Color.Transparent
        Me.ShowAgain_Ckb.Checked = True
        Me.ShowAgain_Ckb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowAgain_Ckb.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShowAgain_Ckb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShowAgain_Ckb.Location = New System.Drawing.Point(28, 368)
        Me.ShowAgain_Ckb.Name = "ShowAgain_Ckb"
        Me.ShowAgain_Ckb.Size = New System.Drawing.Size(330, 30)
        Me.ShowAgain_Ckb.TabIndex = 2
        Me.ShowAgain_Ckb.Text = "Remind me next time"
        Me.ShowAgain_Ckb.UseVisualStyleBackColor = False
        '
        'Exit_But
        '
        Me.Exit_But.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Exit_But.Cursor = System.Windows.Forms.Cursors.Default
        Me.Exit_But.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlText
        Me.Exit_But.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.Exit_But.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window
        Me.Exit_But.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Exit_But.Location = New System.Drawing.Point(260, 322)
        Me.Exit_But.Name = "Exit_But"
        Me.Exit_But.Size = New System.Drawing.Size(90, 40)
        Me.Exit_But.TabIndex = 1
        Me.Exit_But.Text = "Exit"
        Me.Exit_But.UseVisualStyleBackColor = False
        '
        'Msg1_Lbl
        '
        Me.Msg1_Lbl.BackColor = System.Drawing.Color.Transparent
        Me.Msg1_Lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.Msg1_Lbl.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Msg1_Lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Msg1_Lbl.Location = New System.Drawing.Point(12, 92)
        Me.Msg1_Lbl.Name = "Msg1_Lbl"
        Me.Msg1_Lbl.Size = New System.Drawing.Size(350, 100)
        Me.Msg1_Lbl.TabIndex = 5
        Me.Msg1_Lbl.Text = "Thank you and congratulations for purchasing an Alririo product! Please click on the " & _
            "button below to get updated information on your Alririo product and related offers."
        Me.Msg1_Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Secret_Lbl
        '
        Me.Secret_Lbl.BackColor = System.Drawing.Color.Transparent
        Me.Secret_Lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.Secret_Lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Secret_Lbl.Location = New System.Drawing.Point(0, 0)
        Me.Secret_Lbl.Name = "Secret_Lbl"
        Me.Secret_Lbl.Size = New System.Drawing.Size(11, 10)
        Me.Secret_Lbl.TabIndex = 4
        '
        'SerialNumber_Lbl
        '
        Me.SerialNumber_Lbl.BackColor = System.Drawing.Color.Transparent
        Me.SerialNumber_Lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.SerialNumber_Lbl.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumber_Lbl.ForeColor = System.Drawing.Color.Crimson
        Me.SerialNumber_Lbl.Location = New System.Drawing.Point(60, 401)
        Me.SerialNumber_Lbl.Name = "SerialNumber_Lbl"
        Me.SerialNumber_Lbl.Size = New System.Drawing.Size(280, 20)
        Me.SerialNumber_Lbl.TabIndex = 7
        Me.SerialNumber_Lbl.Text = "The Serial Number for this PC is:"
        Me.SerialNumber_Lbl.Visible = False
        '
        'Msg2_Lbl
        '
        Me.Msg2_Lbl.BackColor = System.Drawing.Color.Transparent
        Me.Msg2_Lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.Msg2_Lbl.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Msg2_Lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Msg2_Lbl.Location = New System.Drawing.Point(12, 208)
        Me.Msg2_Lbl.Name = "Msg2_Lbl"
        Me.Msg2_Lbl.Size = New System.Drawing.Size(350, 100)
        Me.Msg2_Lbl.TabIndex = 6
        Me.Msg2_Lbl.Text = "Registering your Alririo product is highly recommended in order to ensure your warran" & _
            "ty support as well as make any other potential contact with Alririo easier."
        Me.Msg2_Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainForm
        '
        Me.AcceptButton = Me.RegisterNow_But
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(374, 455)
        Me.Controls.Add(Me.SerialNumber_Edt)
        Me.Controls.Add(Me.RegisterNow_But)
        Me.Controls.Add(Me.ShowAgain_Ckb)
        Me.Controls.Add(Me.Exit_But)
        Me.Controls.Add(Me.Msg1_Lbl)
        Me.Controls.Add(Me.Secret_Lbl)
        Me.Controls.Add(Me.SerialNumber_Lbl)
        Me.Controls.Add(Me.Msg2_Lbl)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(211, 140)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Your Alririo Computer Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialNumber_Lbl As System.Windows.Forms.Label
#End Region
End Class
