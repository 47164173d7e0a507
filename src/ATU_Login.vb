' Logs a user in before the database update screen opens. sConecta fills the shared HCNX
' connection state through a connection manager, and cmdLogin_Click uses that state to check the
' user ID and password. Form_Load reads a module option into UsuarioControle, which chooses the
' module number sent at login. A successful login stores the user's level, station and privilege
' in globals, releases access on MDIDBAtuMgr, unloads this form and shows ATU_ConvBD. The
' toolbar's SAI button closes any open connection and unloads the form.
Option Strict Off
Option Explicit On

Imports VB6 = VBLibrary
Imports VBRUN = VBLibrary.VBRUN
Imports ADODB

Friend Class ATU_Login
	Inherits VBLibrary.VB6Form
	
	Dim lfDSNAlterado As Boolean
	Dim lfLoading As Boolean
	Dim UsuarioControle As Boolean
	
	Private Sub sConecta()
		
		On Error GoTo Aberto_error
		Dim oCnx As New CRCnxMgr80.CRGerenciadorConexao
		Dim oReg As CRCfgMgr80.CRRegConexao
		
		'----------------------------------------------------
		Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		' BDAberto is cleared first, so it stays False on any error and is set True only once a
		' registry connection has been copied into HCNX.
		HCNX.BDAberto = False
		VB6.VB6Methods.DoEvents6()
		HCNX.Cnx = New ADODB.Connection
		Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		With oCnx
			.CR_Versao = DBAtuLib.I_sVersao
			.CR_AbreConexao(0, False, Nothing, False)
			oReg = .CR_BDRegConexao
			' If no registry connection comes back, HCNX.Cnx keeps the new, unopened Connection
			' and the other HCNX fields keep their earlier values.
			If Not oReg Is Nothing Then
				HCNX.DSN = oReg.FonteDados
				HCNX.BDCnxStr = .CR_BDCnxString
				HCNX.BDTipo = oReg.TipoBD
				HCNX.Cnx = .CR_BDConexao
				HCNX.BDAberto = True
			End If
		End With
		
Aberto_exit: 
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
		
Aberto_error: 
		
		' Both Err values are shown, and then control resumes at Aberto_exit so the hourglass
		' pointer is always reset.
		VB6.VB6Methods.MsgBox6("(" & Err.Number & ")" & "-" & Err.Description, MsgBoxStyle.Critical, "Abertura Conexão")
		
		Resume Aberto_exit
		Resume
		
	End Sub
	
	Private Sub cmdLogin_Click() Handles cmdLogin.Click
		
		Dim oLgn As CRLgnMgr80.CRGerenciadorLogin
		Dim oPerfil As CRLgnMgr80.CRPerfil
		
		' Trim makes a whitespace-only entry count as missing.
		If Trim(txUserID.Text) = "" Then
			VB6.VB6Methods.MsgBox6("Falta Identificação do usuário!", MsgBoxStyle.Critical, "Crítica")
			txUserID.SetFocus()
			
			Exit Sub
		End If
		
		If Trim(txUserPWD.Text) = "" Then
			VB6.VB6Methods.MsgBox6("Falta Senha do usuário!", MsgBoxStyle.Critical, "Crítica")
			txUserPWD.SetFocus()
			
			Exit Sub
		End If
		
		oLgn = DBAtuLib.oLgnMgr
		
		SetaConexao(oLgn.CR_BDConexao)
		oLgn.CR_BDCnxStr = DBAtuLib.HCNX.BDCnxStr
		oLgn.CR_DefUserID = txUserID.Text
		' Sends module number 21 when the option from Form_Load is set, and 9 otherwise.
		If UsuarioControle = True Then
			oLgn.CR_NroModulo = 21
		Else
			oLgn.CR_NroModulo = 9
		End If
		oLgn.CR_NomeEstacao = DBAtuLib.fGetNomeComputador()
		
		' Verifica login para o Dicionario somente...
		oPerfil = oLgn.CR_LoginDicionario(HCNX.BDTipo, HCNX.Cnx, txUserID.Text, txUserPWD.Text)
		' A failed dictionary login leaves the form open without a message: either no profile or
		' an empty user ID.
		If IsNothing(oPerfil) Then Exit Sub
		If oPerfil.CR_UserID = "" Then Exit Sub
		I_iUsrNivel = oPerfil.CR_UserNivel
		I_iNroEstacao = oLgn.CR_NroEstacao
		HCNX.UsrID = oPerfil.CR_UserID
		HCNX.PrivilegioPadrao = oPerfil.CR_UserPrivilegioNivel
		
		' Only levels 0 and 2 pass. For example, level 1 or 3 is rejected, but the globals above
		' have already been assigned.
		If I_iUsrNivel > 0 And I_iUsrNivel <> 2 Then
			VB6.VB6Methods.MsgBox6("Usuário não tem privilégio para executar atualização do Sistema!", MsgBoxStyle.Critical, "Login")
			Exit Sub
		End If
		
		oLgn = Nothing
		
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		' Access is released before this form unloads and before the conversion form opens.
		MDIDBAtuMgr.LiberaAcessos()
		
		VB6.VB6Methods.DoEvents6()
		VB6.VB6Methods.Unload6(Me)  ' Descarrega Formulario
		
		ATU_ConvBD.Show(0)
		
	End Sub
	
	Private Sub CRTBAR1_Clicado(ByVal Button As Object) Handles CRTBAR1.Clicado
		
		On Error GoTo Erro_Botao
		
		' Seleciona Acao de acordo com o botao clicado
		Select Case Button.Key
			Case "SAI" 'SAIR                  
				' Closing is skipped when the connection is already closed.
				If HCNX.Cnx.State = ADODB.ObjectStateEnum.adStateOpen Then
					HCNX.Cnx.Close()
					HCNX.BDAberto = False
				End If
				VB6.VB6Methods.Unload6(Me)
				Exit Sub
		End Select
		
Erro_Botao_Exit: 
		Me.MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		
		Exit Sub
		
Erro_Botao: 
		
		
		' Any error raised by a button is reported through oErr, and the pointer is then reset.
		Call oErr.CR_ExibeErros(Err.Number, Err.Description, MsgBoxStyle.Critical, "Operação", 0)
		
		Resume Erro_Botao_Exit
		Resume
	End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		
		Dim lsUsuarioControle As String = ""
		
		Me.Top = (VisualBasic6_Support.Screen6.Height - Me.Height) / 2
		Me.Left = (VisualBasic6_Support.Screen6.Width - Me.Width) / 2
		
		CRTBAR1.CR_MostraTitulo(DBAtuLib.gfMostraTitulo)
		
		'----------------------------------------------
		'DEFINE A BARRA DE BOTOES
		CRTBAR1.CR_SetBarra("0")
		
		' Testa se usuário tem restrição
		Call DBAtuLib.oFAD.CR_fGetOpcaoModulo(9, 3, lsUsuarioControle)
		' Only a trimmed value of "1" turns the restriction on. An empty value or any other value
		' leaves it off.
		If Trim(lsUsuarioControle) = "1" Then
			UsuarioControle = True
		Else
			UsuarioControle = False
		End If
		
	End Sub
	
	
	Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
		
	End Sub
	Private Sub txUserID_KeyPress(ByRef KeyAscii As Short) Handles txUserID.KeyPress
		' Pressing Enter (13) moves focus from the user ID to the password.
		If KeyAscii = 13 Then
			txUserPWD.SetFocus()
		End If
	End Sub
	
	
	Private Sub txUserPWD_KeyPress(ByRef KeyAscii As Short) Handles txUserPWD.KeyPress
		If KeyAscii = 13 Then
			' Pressing Enter in the password box submits the login, the same as clicking the
			' button.
			cmdLogin_Click()
		End If
	End Sub
End Class
