<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ATU_Login
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponents()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub InitializeComponents()
		Me.ObjectIsInitializing = True
		InitializeComponent()
		Me.ObjectIsInitializing = False
	End Sub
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
#End Region 
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ATU_Login))
		Me.Picture1 = New VBLibrary.VB6PictureBox
		Me.Label1 = New VBLibrary.VB6Label
		Me.Label2 = New VBLibrary.VB6Label
		Me.frLogin = New VBLibrary.VB6Frame
		Me.cmdLogin = New VBLibrary.VB6CommandButton
		Me.txUserPWD = New VBLibrary.VB6TextBox
		Me.txUserID = New VBLibrary.VB6TextBox
		Me.lblUserPWD = New VBLibrary.VB6Label
		Me.lblUserID = New VBLibrary.VB6Label
		Me.CRTBAR1 = New CRToolBar80.CRTBAR
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Picture1.SuspendLayout()
		Me.frLogin.SuspendLayout()
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.White
		Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		Me.Picture1.Controls.Add(Me.Label1)
		Me.Picture1.Controls.Add(Me.Label2)
		Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(0, 0)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.Size = New System.Drawing.Size(379, 49)
		Me.Picture1.TabIndex = 7
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(108, 13)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Autentica Usuário"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(321, 13)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "Efetua a identificação e autenticação do usuário."
		'
		'frLogin
		'
		Me.frLogin.BackColor = System.Drawing.SystemColors.Control
		Me.frLogin.Controls.Add(Me.cmdLogin)
		Me.frLogin.Controls.Add(Me.txUserPWD)
		Me.frLogin.Controls.Add(Me.txUserID)
		Me.frLogin.Controls.Add(Me.lblUserPWD)
		Me.frLogin.Controls.Add(Me.lblUserID)
		Me.frLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frLogin.Location = New System.Drawing.Point(8, 100)
		Me.frLogin.Name = "frLogin"
		Me.frLogin.Size = New System.Drawing.Size(361, 65)
		Me.frLogin.TabIndex = 3
		Me.frLogin.TabStop = False
		Me.frLogin.Text = "Login na Aplicação"
		'
		'cmdLogin
		'
		Me.cmdLogin.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLogin.Location = New System.Drawing.Point(280, 36)
		Me.cmdLogin.Name = "cmdLogin"
		Me.cmdLogin.Size = New System.Drawing.Size(65, 21)
		Me.cmdLogin.TabIndex = 2
		Me.cmdLogin.Text = "&Login"
		Me.cmdLogin.UseVisualStyleBackColor = False
		'
		'txUserPWD
		'
		Me.txUserPWD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txUserPWD.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txUserPWD.Location = New System.Drawing.Point(152, 36)
		Me.txUserPWD.MaxLength = 10
		Me.txUserPWD.Name = "txUserPWD"
		Me.txUserPWD.PasswordChar_ = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txUserPWD.Size = New System.Drawing.Size(109, 20)
		Me.txUserPWD.TabIndex = 1
		'
		'txUserID
		'
		Me.txUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txUserID.Location = New System.Drawing.Point(12, 36)
		Me.txUserID.MaxLength = 25
		Me.txUserID.Name = "txUserID"
		Me.txUserID.Size = New System.Drawing.Size(133, 20)
		Me.txUserID.TabIndex = 0
		'
		'lblUserPWD
		'
		Me.lblUserPWD.AutoSize = True
		Me.lblUserPWD.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserPWD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUserPWD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserPWD.Location = New System.Drawing.Point(149, 20)
		Me.lblUserPWD.Name = "lblUserPWD"
		Me.lblUserPWD.Size = New System.Drawing.Size(92, 13)
		Me.lblUserPWD.TabIndex = 5
		Me.lblUserPWD.Text = "Senha do Usuário"
		'
		'lblUserID
		'
		Me.lblUserID.AutoSize = True
		Me.lblUserID.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUserID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserID.Location = New System.Drawing.Point(9, 20)
		Me.lblUserID.Name = "lblUserID"
		Me.lblUserID.Size = New System.Drawing.Size(72, 13)
		Me.lblUserID.TabIndex = 4
		Me.lblUserID.Text = "ID do Usuário"
		'
		'CRTBAR1
		'
		Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
		Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
		Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
		Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CRTBAR1.Location = New System.Drawing.Point(0, 49)
		Me.CRTBAR1.Name = "CRTBAR1"
		Me.CRTBAR1.Size = New System.Drawing.Size(379, 39)
		Me.CRTBAR1.TabIndex = 6
		'
		'ATU_Login
		'
		Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
		Me.ClientSize = New System.Drawing.Size(379, 182)
		Me.Controls.Add(Me.CRTBAR1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.frLogin)
		Me.HelpContextID = 10101000
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(204, 87)
		Me.MaxButton = False
		Me.MinButton = False
		Me.MinimizeBox = False
		Me.Name = "ATU_Login"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Conexão com o Banco de Dados"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Picture1.ResumeLayout(False)
		Me.Picture1.PerformLayout()
		Me.frLogin.ResumeLayout(False)
		Me.frLogin.PerformLayout()
		CType(Me.CRTBAR1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents Picture1 As VBLibrary.VB6PictureBox
	Public WithEvents Label2 As VBLibrary.VB6Label
	Public WithEvents Label1 As VBLibrary.VB6Label
	Public WithEvents frLogin As VBLibrary.VB6Frame
	Public WithEvents cmdLogin As VBLibrary.VB6CommandButton
	Public WithEvents txUserPWD As VBLibrary.VB6TextBox
	Public WithEvents txUserID As VBLibrary.VB6TextBox
	Public WithEvents lblUserPWD As VBLibrary.VB6Label
	Public WithEvents lblUserID As VBLibrary.VB6Label
	Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
End Class
