Partial Friend Class ATU_ConvBD
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ATU_ConvBD))
		Me.chkAtuDicion = New VBLibrary.VB6CheckBox()
		Me.frBDEstrutura = New VBLibrary.VB6Frame()
		Me.txBDEstrutura = New VBLibrary.VB6TextBox()
		Me.cmdBuscaBDEstrutura = New VBLibrary.VB6CommandButton()
		Me.lblBDEstrut = New VBLibrary.VB6Label()
		Me.stBar = New VBLibrary.VB6StatusBar()
		Me.stBar_Control = New System.Windows.Forms.StatusStrip()
		Me.stBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.frTabSpc = New VBLibrary.VB6Frame()
		Me.txTblSpcIdx = New VBLibrary.VB6TextBox()
		Me.txTblSpcData = New VBLibrary.VB6TextBox()
		Me.Label6 = New VBLibrary.VB6Label()
		Me.Label5 = New VBLibrary.VB6Label()
		Me.Picture1 = New VBLibrary.VB6PictureBox()
		Me.Label2 = New VBLibrary.VB6Label()
		Me.Label3 = New VBLibrary.VB6Label()
		Me.cmdAtualiza = New VBLibrary.VB6CommandButton()
		Me.CRTBAR1 = New CRToolBar80.CRTBAR()
		Me.CMDialog1 = New VBLibrary.VB6CommonDialog()
		Me.lblTpBanco = New VBLibrary.VB6Label()
		Me.Label7 = New VBLibrary.VB6Label()
		Me.lblBDVersao = New VBLibrary.VB6Label()
		Me.Label4 = New VBLibrary.VB6Label()
		Me.lblServPack = New VBLibrary.VB6Label()
		Me.Label1 = New VBLibrary.VB6Label()
		Me.cmdAlteraServico = New VBLibrary.VB6CommandButton()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.frBDEstrutura.SuspendLayout
		CType(Me.stBar,System.ComponentModel.ISupportInitialize).BeginInit
		Me.stBar_Control.SuspendLayout
		Me.frTabSpc.SuspendLayout
		CType(Me.Picture1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.Picture1.SuspendLayout
		CType(Me.CRTBAR1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'chkAtuDicion
		'
		Me.chkAtuDicion.BackColor = System.Drawing.SystemColors.Control
		Me.chkAtuDicion.Enabled = false
		Me.chkAtuDicion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.chkAtuDicion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAtuDicion.Location = New System.Drawing.Point(8, 100)
		Me.chkAtuDicion.Name = "chkAtuDicion"
		Me.chkAtuDicion.Size = New System.Drawing.Size(195, 17)
		Me.chkAtuDicion.TabIndex = 21
		Me.chkAtuDicion.Text = "Dicionário deve ser atualizado"
		Me.chkAtuDicion.UseVisualStyleBackColor = false
		'
		'frBDEstrutura
		'
		Me.frBDEstrutura.BackColor = System.Drawing.SystemColors.Control
		Me.frBDEstrutura.Controls.Add(Me.txBDEstrutura)
		Me.frBDEstrutura.Controls.Add(Me.cmdBuscaBDEstrutura)
		Me.frBDEstrutura.Controls.Add(Me.lblBDEstrut)
		Me.frBDEstrutura.Enabled = false
		Me.frBDEstrutura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.frBDEstrutura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frBDEstrutura.Location = New System.Drawing.Point(8, 124)
		Me.frBDEstrutura.Name = "frBDEstrutura"
		Me.frBDEstrutura.Size = New System.Drawing.Size(425, 65)
		Me.frBDEstrutura.TabIndex = 17
		Me.frBDEstrutura.TabStop = false
		Me.frBDEstrutura.Text = "Banco de Dados Estrutura"
		'
		'txBDEstrutura
		'
		Me.txBDEstrutura.Enabled = false
		Me.txBDEstrutura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txBDEstrutura.Location = New System.Drawing.Point(8, 32)
		Me.txBDEstrutura.Name = "txBDEstrutura"
		Me.txBDEstrutura.Size = New System.Drawing.Size(385, 20)
		Me.txBDEstrutura.TabIndex = 19
		'
		'cmdBuscaBDEstrutura
		'
		Me.cmdBuscaBDEstrutura.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscaBDEstrutura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.cmdBuscaBDEstrutura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscaBDEstrutura.Location = New System.Drawing.Point(396, 31)
		Me.cmdBuscaBDEstrutura.Name = "cmdBuscaBDEstrutura"
		Me.cmdBuscaBDEstrutura.Size = New System.Drawing.Size(24, 23)
		Me.cmdBuscaBDEstrutura.TabIndex = 18
		Me.cmdBuscaBDEstrutura.Text = "..."
		Me.cmdBuscaBDEstrutura.UseVisualStyleBackColor = false
		'
		'lblBDEstrut
		'
		Me.lblBDEstrut.AutoSize = true
		Me.lblBDEstrut.BackColor = System.Drawing.SystemColors.Control
		Me.lblBDEstrut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblBDEstrut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBDEstrut.Location = New System.Drawing.Point(8, 16)
		Me.lblBDEstrut.Name = "lblBDEstrut"
		Me.lblBDEstrut.Size = New System.Drawing.Size(227, 13)
		Me.lblBDEstrut.TabIndex = 20
		Me.lblBDEstrut.Text = "Caminho e nome do BD Estrutura (MS Access)"
		'
		'stBar
		'
		Me.stBar.Location = New System.Drawing.Point(0, 347)
		Me.stBar.Name = "stBar"
		Me.stBar.Size = New System.Drawing.Size(2, 2)
		Me.stBar.StatusStrip = Me.stBar_Control
		'
		'stBar_Control
		'
		Me.stBar_Control.BackColor = System.Drawing.SystemColors.Control
		Me.stBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.stBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stBar_Panel1})
		Me.stBar_Control.Location = New System.Drawing.Point(0, 347)
		Me.stBar_Control.Name = "stBar_Control"
		Me.stBar_Control.ShowItemToolTips = true
		Me.stBar_Control.Size = New System.Drawing.Size(439, 22)
		Me.stBar_Control.TabIndex = 15
		'
		'stBar_Panel1
		'
		Me.stBar_Panel1.AutoSize = false
		Me.stBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom),System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.stBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.stBar_Panel1.DoubleClickEnabled = true
		Me.stBar_Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.stBar_Panel1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.stBar_Panel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.stBar_Panel1.Name = "stBar_Panel1"
		Me.stBar_Panel1.Size = New System.Drawing.Size(98, 17)
		Me.stBar_Panel1.Tag = "AutoSize"&Global.Microsoft.VisualBasic.ChrW(13)&"1"&Global.Microsoft.VisualBasic.ChrW(10)
		Me.stBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frTabSpc
		'
		Me.frTabSpc.BackColor = System.Drawing.SystemColors.Control
		Me.frTabSpc.Controls.Add(Me.txTblSpcIdx)
		Me.frTabSpc.Controls.Add(Me.txTblSpcData)
		Me.frTabSpc.Controls.Add(Me.Label6)
		Me.frTabSpc.Controls.Add(Me.Label5)
		Me.frTabSpc.Enabled = false
		Me.frTabSpc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.frTabSpc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frTabSpc.Location = New System.Drawing.Point(8, 196)
		Me.frTabSpc.Name = "frTabSpc"
		Me.frTabSpc.Size = New System.Drawing.Size(425, 65)
		Me.frTabSpc.TabIndex = 10
		Me.frTabSpc.TabStop = false
		Me.frTabSpc.Text = "Tablespaces"
		'
		'txTblSpcIdx
		'
		Me.txTblSpcIdx.Enabled = false
		Me.txTblSpcIdx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txTblSpcIdx.Location = New System.Drawing.Point(204, 36)
		Me.txTblSpcIdx.Name = "txTblSpcIdx"
		Me.txTblSpcIdx.Size = New System.Drawing.Size(149, 20)
		Me.txTblSpcIdx.TabIndex = 1
		'
		'txTblSpcData
		'
		Me.txTblSpcData.Enabled = false
		Me.txTblSpcData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txTblSpcData.Location = New System.Drawing.Point(16, 36)
		Me.txTblSpcData.Name = "txTblSpcData"
		Me.txTblSpcData.Size = New System.Drawing.Size(149, 20)
		Me.txTblSpcData.TabIndex = 0
		'
		'Label6
		'
		Me.Label6.AutoSize = true
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Enabled = false
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(13, 19)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(38, 13)
		Me.Label6.TabIndex = 12
		Me.Label6.Text = "Dados"
		'
		'Label5
		'
		Me.Label5.AutoSize = true
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Enabled = false
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(201, 19)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(36, 13)
		Me.Label5.TabIndex = 11
		Me.Label5.Text = "Índice"
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.White
		Me.Picture1.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		Me.Picture1.Controls.Add(Me.Label2)
		Me.Picture1.Controls.Add(Me.Label3)
		Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Picture1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(0, 0)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.Size = New System.Drawing.Size(439, 53)
		Me.Picture1.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.AutoSize = true
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(189, 13)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Atualização de Banco de Dados"
		'
		'Label3
		'
		Me.Label3.AutoSize = true
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.BackStyle = VBLibrary.VB6BackStyleConstants.vbTransparent
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(24, 28)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(351, 13)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Aplica o Serviço de Atualização sobre o Banco de Dados (só versão 8.0)"
		'
		'cmdAtualiza
		'
		Me.cmdAtualiza.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAtualiza.Enabled = false
		Me.cmdAtualiza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.cmdAtualiza.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAtualiza.Location = New System.Drawing.Point(344, 299)
		Me.cmdAtualiza.Name = "cmdAtualiza"
		Me.cmdAtualiza.Size = New System.Drawing.Size(90, 21)
		Me.cmdAtualiza.TabIndex = 2
		Me.cmdAtualiza.Text = "&Atualiza"
		Me.cmdAtualiza.UseVisualStyleBackColor = false
		'
		'CRTBAR1
		'
		Me.CRTBAR1.Align = VBLibrary.VBRUN.AlignConstants.vbAlignTop
		Me.CRTBAR1.BackColor = System.Drawing.SystemColors.Control
		Me.CRTBAR1.Dock = System.Windows.Forms.DockStyle.Top
		Me.CRTBAR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.CRTBAR1.Location = New System.Drawing.Point(0, 53)
		Me.CRTBAR1.Name = "CRTBAR1"
		Me.CRTBAR1.Size = New System.Drawing.Size(439, 39)
		Me.CRTBAR1.TabIndex = 16
		'
		'CMDialog1
		'
		Me.CMDialog1.CancelError = true
		Me.CMDialog1.ColorDialog = Nothing
		Me.CMDialog1.DialogTitle = "Cria arquivo de Esquema de BD como"
		Me.CMDialog1.FontDialog = Nothing
		Me.CMDialog1.FontSize = Single.Parse("0", System.Globalization.NumberFormatInfo.InvariantInfo)
		Me.CMDialog1.MaxFileSize = CType(256,Short)
		Me.CMDialog1.Name = "CMDialog1"
		Me.CMDialog1.Name6 = "CMDialog1"
		Me.CMDialog1.OpenFileDialog = Nothing
		Me.CMDialog1.ParentForm = Me
		Me.CMDialog1.PrintDialog = Nothing
		Me.CMDialog1.SaveFileDialog = Nothing
		'
		'lblTpBanco
		'
		Me.lblTpBanco.BackColor = System.Drawing.SystemColors.Control
		Me.lblTpBanco.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		Me.lblTpBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblTpBanco.ForeColor = System.Drawing.Color.Blue
		Me.lblTpBanco.Location = New System.Drawing.Point(195, 324)
		Me.lblTpBanco.Name = "lblTpBanco"
		Me.lblTpBanco.Size = New System.Drawing.Size(144, 19)
		Me.lblTpBanco.TabIndex = 14
		'
		'Label7
		'
		Me.Label7.AutoSize = true
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(20, 324)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(160, 13)
		Me.Label7.TabIndex = 13
		Me.Label7.Text = "Tipo de Banco sendo atualizado"
		'
		'lblBDVersao
		'
		Me.lblBDVersao.BackColor = System.Drawing.SystemColors.Control
		Me.lblBDVersao.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		Me.lblBDVersao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblBDVersao.ForeColor = System.Drawing.Color.Blue
		Me.lblBDVersao.Location = New System.Drawing.Point(270, 300)
		Me.lblBDVersao.Name = "lblBDVersao"
		Me.lblBDVersao.Size = New System.Drawing.Size(69, 19)
		Me.lblBDVersao.TabIndex = 9
		'
		'Label4
		'
		Me.Label4.AutoSize = true
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(20, 300)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(227, 13)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Versão detectada do Banco de Dados logado "
		'
		'lblServPack
		'
		Me.lblServPack.BackColor = System.Drawing.SystemColors.Control
		Me.lblServPack.BorderStyle = VBLibrary.VB6BorderStyleConstants.vbFixedSingle
		Me.lblServPack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblServPack.ForeColor = System.Drawing.Color.Blue
		Me.lblServPack.Location = New System.Drawing.Point(270, 276)
		Me.lblServPack.Name = "lblServPack"
		Me.lblServPack.Size = New System.Drawing.Size(43, 19)
		Me.lblServPack.TabIndex = 7
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(20, 276)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(239, 13)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "Número do Serviço de atualização a ser aplicado"
		'
		'cmdAlteraServico
		'
		Me.cmdAlteraServico.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAlteraServico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.cmdAlteraServico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAlteraServico.Location = New System.Drawing.Point(315, 275)
		Me.cmdAlteraServico.Name = "cmdAlteraServico"
		Me.cmdAlteraServico.Size = New System.Drawing.Size(24, 21)
		Me.cmdAlteraServico.TabIndex = 22
		Me.cmdAlteraServico.Text = "..."
		Me.ToolTip1.SetToolTip(Me.cmdAlteraServico, "Alterar Serviço")
		Me.cmdAlteraServico.UseVisualStyleBackColor = false
		'
		'ATU_ConvBD
		'
		Me.BorderStyle = VBLibrary.VBRUN.FormBorderStyleConstants.vbFixedSingle
		Me.ClientSize = New System.Drawing.Size(439, 369)
		Me.Controls.Add(Me.cmdAlteraServico)
		Me.Controls.Add(Me.stBar)
		Me.Controls.Add(Me.CRTBAR1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.chkAtuDicion)
		Me.Controls.Add(Me.frBDEstrutura)
		Me.Controls.Add(Me.frTabSpc)
		Me.Controls.Add(Me.cmdAtualiza)
		Me.Controls.Add(Me.lblTpBanco)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.lblBDVersao)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.lblServPack)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.stBar_Control)
		Me.HelpContextID = 10102000
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(157, 109)
		Me.MaxButton = false
		Me.MDIChild = true
		Me.MinButton = false
		Me.MinimizeBox = false
		Me.Name = "ATU_ConvBD"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Operação"
		Me.frBDEstrutura.ResumeLayout(false)
		Me.frBDEstrutura.PerformLayout
		CType(Me.stBar,System.ComponentModel.ISupportInitialize).EndInit
		Me.stBar_Control.ResumeLayout(false)
		Me.stBar_Control.PerformLayout
		Me.frTabSpc.ResumeLayout(false)
		Me.frTabSpc.PerformLayout
		CType(Me.Picture1,System.ComponentModel.ISupportInitialize).EndInit
		Me.Picture1.ResumeLayout(false)
		Me.Picture1.PerformLayout
		CType(Me.CRTBAR1,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents chkAtuDicion As VBLibrary.VB6CheckBox
	Public WithEvents frBDEstrutura As VBLibrary.VB6Frame
	Public WithEvents txBDEstrutura As VBLibrary.VB6TextBox
	Public WithEvents cmdBuscaBDEstrutura As VBLibrary.VB6CommandButton
    Public WithEvents lblBDEstrut As VBLibrary.VB6Label
    Public WithEvents stBar As VBLibrary.VB6StatusBar
    Public WithEvents frTabSpc As VBLibrary.VB6Frame
    Public WithEvents txTblSpcIdx As VBLibrary.VB6TextBox
    Public WithEvents txTblSpcData As VBLibrary.VB6TextBox
    Public WithEvents Label6 As VBLibrary.VB6Label
    Public WithEvents Label5 As VBLibrary.VB6Label
    Public WithEvents Picture1 As VBLibrary.VB6PictureBox
    Public WithEvents Label3 As VBLibrary.VB6Label
    Public WithEvents Label2 As VBLibrary.VB6Label
    Public WithEvents cmdAtualiza As VBLibrary.VB6CommandButton
    Public WithEvents CRTBAR1 As CRToolBar80.CRTBAR
    Public WithEvents CMDialog1 As VBLibrary.VB6CommonDialog
    Public WithEvents lblTpBanco As VBLibrary.VB6Label
    Public WithEvents Label7 As VBLibrary.VB6Label
    Public WithEvents lblBDVersao As VBLibrary.VB6Label
    Public WithEvents Label4 As VBLibrary.VB6Label
    Public WithEvents lblServPack As VBLibrary.VB6Label
    Public WithEvents Label1 As VBLibrary.VB6Label
    Public WithEvents stBar_Control As System.Windows.Forms.StatusStrip
    Public WithEvents stBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents cmdAlteraServico As VBLibrary.VB6CommandButton
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
