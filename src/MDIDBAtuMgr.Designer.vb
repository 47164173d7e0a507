<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MDIDBAtuMgr
    Inherits VBLibrary.VB6MdiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIDBAtuMgr))
        Me.ImageList1 = New VBLibrary.VB6ImageList()
        Me.ImageList1_Control = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar1 = New VBLibrary.VB6Toolbar()
        Me.Toolbar1_Control = New System.Windows.Forms.ToolStrip()
        Me.Toolbar1_Button1 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar1_Button2 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar1_Button3 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar1_Button4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Toolbar1_Button5 = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar1_Button6 = New System.Windows.Forms.ToolStripButton()
        Me.stBar = New VBLibrary.VB6StatusBar()
        Me.stBar_Control = New System.Windows.Forms.StatusStrip()
        Me.stBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New VBLibrary.VB6MainMenu()
        Me.mnuArquivo = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_001 = New VBLibrary.VB6Menu()
        Me.mnuArqOpc_002 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArqOpc_003 = New VBLibrary.VB6Menu()
        Me.mnuOperacao = New VBLibrary.VB6Menu()
        Me.mnuOperOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuda = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_000 = New VBLibrary.VB6Menu()
        Me.mnuAjuOpc_001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAjuOpc_002 = New VBLibrary.VB6Menu()
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toolbar1_Control.SuspendLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stBar_Control.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageList = Me.ImageList1_Control
        Me.ImageList1.MaskColor = System.Drawing.Color.Silver
        Me.ImageList1.Name = "ImageList1"
        Me.ImageList1.Name6 = "ImageList1"
        Me.ImageList1.ParentForm = Me
        '
        'ImageList1_Control
        '
        Me.ImageList1_Control.ImageStream = CType(resources.GetObject("ImageList1_Control.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1_Control.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1_Control.Images.SetKeyName(0, "")
        Me.ImageList1_Control.Images.SetKeyName(1, "")
        Me.ImageList1_Control.Images.SetKeyName(2, "")
        Me.ImageList1_Control.Images.SetKeyName(3, "")
        Me.ImageList1_Control.Images.SetKeyName(4, "")
        '
        'Toolbar1
        '
        Me.Toolbar1.ButtonHeight = 329.7451!
        Me.Toolbar1.ButtonWidth = 345.0425!
        Me.Toolbar1.ImageList = Me.ImageList1
        Me.Toolbar1.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(2, 2)
        Me.Toolbar1.ToolStrip = Me.Toolbar1_Control
        '
        'Toolbar1_Control
        '
        Me.Toolbar1_Control.AllowItemReorder = True
        Me.Toolbar1_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Control.ImageList = Me.ImageList1.ImageList
        Me.Toolbar1_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Toolbar1_Button1, Me.Toolbar1_Button2, Me.Toolbar1_Button3, Me.Toolbar1_Button4, Me.Toolbar1_Button5, Me.Toolbar1_Button6})
        Me.Toolbar1_Control.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar1_Control.Name = "Toolbar1_Control"
        Me.Toolbar1_Control.Size = New System.Drawing.Size(455, 25)
        Me.Toolbar1_Control.TabIndex = 0
        '
        'Toolbar1_Button1
        '
        Me.Toolbar1_Button1.AutoSize = False
        Me.Toolbar1_Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button1.ImageIndex = 0
        Me.Toolbar1_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar1_Button1.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar1_Button1.Name = "Toolbar1_Button1"
        Me.Toolbar1_Button1.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar1_Button1.Tag = "Key" & Global.Microsoft.VisualBasic.ChrW(13) & "SAI" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Toolbar1_Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar1_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar1_Button1.ToolTipText = "Encerra o programa"
        '
        'Toolbar1_Button2
        '
        Me.Toolbar1_Button2.AutoSize = False
        Me.Toolbar1_Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button2.ImageIndex = 3
        Me.Toolbar1_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar1_Button2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar1_Button2.Name = "Toolbar1_Button2"
        Me.Toolbar1_Button2.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar1_Button2.Tag = "Key" & Global.Microsoft.VisualBasic.ChrW(13) & "LOGIN" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Toolbar1_Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar1_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar1_Button2.ToolTipText = "Efetua Login"
        '
        'Toolbar1_Button3
        '
        Me.Toolbar1_Button3.AutoSize = False
        Me.Toolbar1_Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button3.ImageIndex = 4
        Me.Toolbar1_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar1_Button3.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar1_Button3.Name = "Toolbar1_Button3"
        Me.Toolbar1_Button3.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar1_Button3.Tag = "Key" & Global.Microsoft.VisualBasic.ChrW(13) & "LOGOUT" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Toolbar1_Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar1_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar1_Button3.ToolTipText = "Efetua o Logout"
        '
        'Toolbar1_Button4
        '
        Me.Toolbar1_Button4.AutoSize = False
        Me.Toolbar1_Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button4.Name = "Toolbar1_Button4"
        Me.Toolbar1_Button4.Size = New System.Drawing.Size(7, 22)
        Me.Toolbar1_Button4.Tag = "Style" & Global.Microsoft.VisualBasic.ChrW(13) & "3" & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Toolbar1_Button5
        '
        Me.Toolbar1_Button5.AutoSize = False
        Me.Toolbar1_Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button5.ImageIndex = 2
        Me.Toolbar1_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar1_Button5.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar1_Button5.Name = "Toolbar1_Button5"
        Me.Toolbar1_Button5.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar1_Button5.Tag = "Key" & Global.Microsoft.VisualBasic.ChrW(13) & "ATUALIZA" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Toolbar1_Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar1_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar1_Button5.ToolTipText = "Atualiza o Banco de Dados"
        '
        'Toolbar1_Button6
        '
        Me.Toolbar1_Button6.AutoSize = False
        Me.Toolbar1_Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar1_Button6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Toolbar1_Button6.ImageIndex = 1
        Me.Toolbar1_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Toolbar1_Button6.ImageTransparentColor = System.Drawing.Color.Silver
        Me.Toolbar1_Button6.Name = "Toolbar1_Button6"
        Me.Toolbar1_Button6.Size = New System.Drawing.Size(23, 22)
        Me.Toolbar1_Button6.Tag = "Key" & Global.Microsoft.VisualBasic.ChrW(13) & "AJUDA" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Toolbar1_Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Toolbar1_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Toolbar1_Button6.ToolTipText = "Chama a ajuda on-line"
        '
        'stBar
        '
        Me.stBar.Location = New System.Drawing.Point(0, 229)
        Me.stBar.Name = "stBar"
        Me.stBar.Size = New System.Drawing.Size(2, 2)
        Me.stBar.StatusStrip = Me.stBar_Control
        '
        'stBar_Control
        '
        Me.stBar_Control.BackColor = System.Drawing.SystemColors.Control
        Me.stBar_Control.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Control.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stBar_Panel1, Me.stBar_Panel2})
        Me.stBar_Control.Location = New System.Drawing.Point(0, 229)
        Me.stBar_Control.Name = "stBar_Control"
        Me.stBar_Control.ShowItemToolTips = True
        Me.stBar_Control.Size = New System.Drawing.Size(455, 22)
        Me.stBar_Control.TabIndex = 1
        '
        'stBar_Panel1
        '
        Me.stBar_Panel1.AutoSize = False
        Me.stBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel1.DoubleClickEnabled = True
        Me.stBar_Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel1.Name = "stBar_Panel1"
        Me.stBar_Panel1.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel1.Tag = "AutoSize" & Global.Microsoft.VisualBasic.ChrW(13) & "1" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.stBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stBar_Panel2
        '
        Me.stBar_Panel2.AutoSize = False
        Me.stBar_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stBar_Panel2.DoubleClickEnabled = True
        Me.stBar_Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stBar_Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stBar_Panel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.stBar_Panel2.Name = "stBar_Panel2"
        Me.stBar_Panel2.Size = New System.Drawing.Size(98, 17)
        Me.stBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArquivo, Me.mnuOperacao, Me.mnuAjuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(455, 24)
        Me.MenuStrip1.TabIndex = 3
        '
        'mnuArquivo
        '
        Me.mnuArquivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArqOpc_000, Me.mnuArqOpc_001, Me.mnuArqOpc_002, Me.mnuArqOpc_003})
        Me.mnuArquivo.Name = "mnuArquivo"
        Me.mnuArquivo.Size = New System.Drawing.Size(55, 20)
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuArqOpc_000
        '
        Me.mnuArqOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_000.Name = "mnuArqOpc_000"
        Me.mnuArqOpc_000.Size = New System.Drawing.Size(180, 22)
        Me.mnuArqOpc_000.Text = "&Login ..."
        '
        'mnuArqOpc_001
        '
        Me.mnuArqOpc_001.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_001.Name = "mnuArqOpc_001"
        Me.mnuArqOpc_001.Size = New System.Drawing.Size(180, 22)
        Me.mnuArqOpc_001.Text = "Log&out"
        '
        'mnuArqOpc_002
        '
        Me.mnuArqOpc_002.Name = "mnuArqOpc_002"
        Me.mnuArqOpc_002.Size = New System.Drawing.Size(177, 6)
        '
        'mnuArqOpc_003
        '
        Me.mnuArqOpc_003.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuArqOpc_003.Name = "mnuArqOpc_003"
        Me.mnuArqOpc_003.Size = New System.Drawing.Size(180, 22)
        Me.mnuArqOpc_003.Text = "&Sair"
        '
        'mnuOperacao
        '
        Me.mnuOperacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOperOpc_000})
        Me.mnuOperacao.Name = "mnuOperacao"
        Me.mnuOperacao.Size = New System.Drawing.Size(66, 20)
        Me.mnuOperacao.Text = "Operação"
        '
        'mnuOperOpc_000
        '
        Me.mnuOperOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOperOpc_000.Name = "mnuOperOpc_000"
        Me.mnuOperOpc_000.Size = New System.Drawing.Size(194, 22)
        Me.mnuOperOpc_000.Text = "&Atualiza Banco de Dados"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAjuOpc_000, Me.mnuAjuOpc_001, Me.mnuAjuOpc_002})
        Me.mnuAjuda.Name = "mnuAjuda"
        Me.mnuAjuda.Size = New System.Drawing.Size(46, 20)
        Me.mnuAjuda.Text = "Aj&uda"
        '
        'mnuAjuOpc_000
        '
        Me.mnuAjuOpc_000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_000.Name = "mnuAjuOpc_000"
        Me.mnuAjuOpc_000.Size = New System.Drawing.Size(123, 22)
        Me.mnuAjuOpc_000.Text = "&Conteúdo"
        '
        'mnuAjuOpc_001
        '
        Me.mnuAjuOpc_001.Name = "mnuAjuOpc_001"
        Me.mnuAjuOpc_001.Size = New System.Drawing.Size(120, 6)
        '
        'mnuAjuOpc_002
        '
        Me.mnuAjuOpc_002.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAjuOpc_002.Name = "mnuAjuOpc_002"
        Me.mnuAjuOpc_002.Size = New System.Drawing.Size(123, 22)
        Me.mnuAjuOpc_002.Text = "Sobre o ..."
        '
        'MDIDBAtuMgr
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(455, 251)
        Me.Controls.Add(Me.stBar)
        Me.Controls.Add(Me.Toolbar1_Control)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stBar_Control)
        Me.HelpContextID = 10000000
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 54)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MDIDBAtuMgr"
        Me.Text = "Gerenciador de Atualizações do HUMANUS®"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.stBar_Control, 0)
        Me.Controls.SetChildIndex(Me.MenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.Toolbar1, 0)
        Me.Controls.SetChildIndex(Me.Toolbar1_Control, 0)
        Me.Controls.SetChildIndex(Me.stBar, 0)
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toolbar1_Control.ResumeLayout(False)
        Me.Toolbar1_Control.PerformLayout()
        CType(Me.stBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stBar_Control.ResumeLayout(False)
        Me.stBar_Control.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ImageList1 As VBLibrary.VB6ImageList
    Public WithEvents Toolbar1 As VBLibrary.VB6Toolbar
    Public WithEvents stBar As VBLibrary.VB6StatusBar
    Public WithEvents MenuStrip1 As VBLibrary.VB6MainMenu
    Public WithEvents mnuArquivo As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_001 As VBLibrary.VB6Menu
    Public WithEvents mnuArqOpc_002 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuArqOpc_003 As VBLibrary.VB6Menu
    Public WithEvents mnuOperacao As VBLibrary.VB6Menu
    Public WithEvents mnuOperOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuAjuda As VBLibrary.VB6Menu
    Public WithEvents mnuAjuOpc_000 As VBLibrary.VB6Menu
    Public WithEvents mnuAjuOpc_001 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAjuOpc_002 As VBLibrary.VB6Menu
    Public WithEvents Toolbar1_Control As System.Windows.Forms.ToolStrip
    Public WithEvents Toolbar1_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1_Button3 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1_Button4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar1_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents ImageList1_Control As System.Windows.Forms.ImageList
    Public WithEvents stBar_Control As System.Windows.Forms.StatusStrip
    Public WithEvents stBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
End Class
