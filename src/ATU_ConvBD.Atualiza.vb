' Runs a chosen database service and then, if a dictionary update was asked for, one or more
' table-copy steps, reporting progress in the status bar and writing the result to the audit log.
' The number shown in lblServPack picks either one targeted copy routine or the full sequence:
' create the dictionary, relax field rules, copy the dictionary, then copy the private tables.
' Every exit after validation goes through FimAtualiza, which closes the progress window, restores
' the buttons and resets the mouse pointer. fSetPermiteStrNula is one step of that full sequence.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VBLib
Imports VBLib.DAO
Imports VBLibrary
Imports ADODB
Imports CRCfgMgr80
Imports CRLgnMgr80
Imports CRProg80
Imports CRAudit80
Imports CRSvcPack
Imports CRLib80
Imports VB6 = VBLibrary.VB6Methods
Imports VBRUN = VBLibrary.VBRUN

Partial Friend Class ATU_ConvBD
    Inherits VBLibrary.VB6Form

    Private Sub cmdAtualiza_Click() Handles cmdAtualiza.Click
		
		' Any runtime error jumps to ErroAtualiza, which shows the error number and description
		' and resumes at FimAtualiza so the cleanup still runs.
		On Error GoTo ErroAtualiza
		Dim lfConcluido As Boolean
		
		stBar.Panels(1).Text = ""
		cmdAlteraServico.Enabled = False
		
		' Both tablespace names are required only when lfTblSpc is set; a blank name stops the
		' click before the service starts.
		If lfTblSpc Then
			If Trim(txTblSpcData.Text) = "" Then
				VB6.MsgBox6("Falta nome da Tablespace!", MsgBoxStyle.Critical, "Crítica")
				txTblSpcData.SetFocus()
				Exit Sub
			ElseIf Trim(txTblSpcIdx.Text) = "" Then 
				VB6.MsgBox6("Falta nome da Tablespace!", MsgBoxStyle.Critical, "Crítica")
				txTblSpcIdx.SetFocus()
				Exit Sub
			End If
		End If
		
		' These are stored even when lfTblSpc is False, so they may be blank.
		I_sTSDADOS = txTblSpcData.Text
		I_sTSINDEX = txTblSpcIdx.Text
		
		' Off while the service runs: the copies yield to the message loop, where a second click
		' would start the run again inside this one.
		cmdAtualiza.Enabled = False
		Screen6.MousePointer = VBRUN.MousePointerConstants.vbHourglass
		stBar.Panels(1).Text = "Convertendo..."
		
		With gobjSvcPck
			.CR_TableSpaceDados = txTblSpcData.Text
			.CR_TableSpaceIndex = txTblSpcIdx.Text
			' Executa serviço (passado por parâmetro)
			If Not .CR_ExecSrvPack(I_iNroServico) Then
				VB6.MsgBox6(.CR_MsgErro, MsgBoxStyle.Critical, "Atualização")
				oAudit.CR_Registra("*** Erro*** Atualização de Banco de Dados - Atualiza Serviço: " & CStr(I_iNroServico) & "  Atualiza Dicionário: " & IIf(I_fAtualizaDicion, "Sim", "Não"))
				GoTo FimAtualiza
			End If
		End With
		
		' -------------------------------------------------
		' Verifica se é para criar e copiar o dicionário...
		' -------------------------------------------------
		If I_fAtualizaDicion Then
			
			With oProgresso
				.CR_iPermiteInterromper = False
				.CR_iAtivaGlobal = False
				.CR_iTituloJanela = "Atualizaçao do Dicionário"
			End With
			
			' --------------------------------------------------------------
			' Atualização das tabelas privativos dos Clientes
			' --------------------------------------------------------------
			
			If Val(lblServPack.Caption) = 614 Then
				If Not fDBCopiaTabPrivativas614() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
			ElseIf Val(lblServPack.Caption) = 627 Then 
				oProgresso.CR_iTituloJanela = "Atualizaçao do Cadatro de Logradouros"
				If Not fDBCopiaTabPrivativas627() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
			ElseIf Val(lblServPack.Caption) = 659 Then 
				oProgresso.CR_iTituloJanela = "Atualizaçao do Cadatro de Dimensões CIPA"
				If Not fDBCopiaTabPrivativas659() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
			ElseIf Val(lblServPack.Caption) = 699 Then 
				oProgresso.CR_iTituloJanela = "Atualizaçao da Tabela TUSS"
				If Not fDBCopiaTabPrivativas699() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
			ElseIf Val(lblServPack.Caption) = 857 Or Val(lblServPack.Caption) = 858 Then 
				oProgresso.CR_iTituloJanela = "Atualizaçao das Tabelas do Trabalhe Conosco"
				If Not fDBCopiaTabPrivativas857() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
			Else
				' Each step runs only if the one before succeeded, so the first failure leaves the
				' later copies undone.
				If Not fDBCriaDicion Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
				
				' The field rules are relaxed only when BDTipo is 0, after the dictionary is
				' created and before it is copied.
				If HCNX.BDTipo = 0 Then
					If Not fSetPermiteStrNula() Then
						stBar.Panels(1).Text = "Interrompido por erro!"
						GoTo FimAtualiza
					End If
				End If
				
				If Not fDBCopiaDicion Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
				
				If Not fDBCopiaTabPrivativas() Then
					stBar.Panels(1).Text = "Interrompido por erro!"
					GoTo FimAtualiza
				End If
				
				If Not fDBCopiaTabPrivativas627() Then
					' These last three messages name the service pack to rerun without a
					' dictionary update, because the earlier steps have already completed.
					stBar.Panels(1).Text = "Atualizaçao do Cadatro de Logradouros - Interrompido por erro! Execute o SP 627 sem Atualização de Dicionário."
					GoTo FimAtualiza
				End If
				
				If Not fDBCopiaTabPrivativas659() Then
					stBar.Panels(1).Text = "Atualizaçao do Cadatro de Dimensões CIPA - Interrompido por erro! Execute o SP 659 sem Atualização de Dicionário."
					GoTo FimAtualiza
				End If
				
				If Not fDBCopiaTabPrivativas699() Then
					stBar.Panels(1).Text = "Atualizaçao do Cadatro de Códigos TUSS - Interrompido por erro! Execute o SP 699 sem Atualização de Dicionário."
					GoTo FimAtualiza
				End If
			End If
		End If
		
		stBar.Panels(1).Text = "Concluido com sucesso!"
		' The button stays disabled only after success, so a failed run can be started again.
		cmdAtualiza.Enabled = False
		lfConcluido = True
		
		oAudit.CR_Registra("Atualização de Banco de Dados - Atualiza Serviço: " & CStr(I_iNroServico) & "  Atualiza Dicionário: " & IIf(I_fAtualizaDicion, "Sim", "Não"))
		
FimAtualiza: 
		
		' Reached after success, after each GoTo on failure and after the error handler's Resume.
		oProgresso.CR_Termina()
		cmdAlteraServico.Enabled = True
		cmdAtualiza.Enabled = Not lfConcluido
		Screen6.MousePointer = VBRUN.MousePointerConstants.vbDefault
		
		Exit Sub
		
ErroAtualiza: 
		stBar.Panels(1).Text = "Interrompido por erro!"
		VB6.MsgBox6("(" & CStr(Err.Number) & ")-" & Err.Description, MsgBoxStyle.Critical, "Atualização")
		Resume FimAtualiza
		
	End Sub
	
	''' <summary>
	''' Opens the database named in txBDEstrutura with DAO and, on every non-system table, makes
	''' every field optional and lets text and memo fields accept empty strings. It returns True
	''' only if all tables were handled; an open error shows a message and returns the default
	''' False.
	''' </summary>
	Function fSetPermiteStrNula() As Boolean
		
		Dim lintI As Short
		Dim lintC As Short
		
		' Resume Next covers only the open, so Err can be checked right after it.
		On Error Resume Next
		
		Dim lbdConv As DAODatabase = VB6.DBEngine6.OpenDatabase(txBDEstrutura.Text, False, False, Nothing)
		Dim ltbsConv As DAOTableDefs
		
		'  Interromperá CONVERSÃO?
		If Err.Number Then
			VB6.MsgBox6(CStr(Err.Number) & "-" & Err.Description, MsgBoxStyle.Critical, "Criação do Dicionário")
			GoTo Erro
		End If
		
		On Error GoTo ErroExecute
		
		ltbsConv = lbdConv.TableDefs
		
		'  Acede: Estrutura
		
		For lintI = 0 To ltbsConv.Count - 1
			
			' Tables flagged DB_SYSTEMOBJECT are left unchanged.
			If (ltbsConv.Item(lintI).Attributes And DB_SYSTEMOBJECT) = 0 Then
				
				' Para todos os campos TEXTO e MEMO
				' alterar para aceitar NULL
				For lintC = 0 To ltbsConv.Item(lintI).Fields.Count - 1
					
					' AllowZeroLength is changed only for the two text types, but Required is
					' cleared for every field whatever its type.
					If ltbsConv.Item(lintI).Fields.Item(lintC).Type = TDB_VChar Or ltbsConv.Item(lintI).Fields.Item(lintC).Type = TDB_LVChar Then
						ltbsConv.Item(lintI).Fields.Item(lintC).AllowZeroLength = True
					End If
					
					ltbsConv.Item(lintI).Fields.Item(lintC).Required = False
				Next lintC
				
			End If
		Next lintI
		
		fSetPermiteStrNula = True
		
' Both the success and the error path release the database and TableDefs references here.
Erro: 
		lbdConv = Nothing
		ltbsConv = Nothing
		
		Exit Function
		
ErroExecute: 
		fSetPermiteStrNula = False
		' Resume clears the error state before the cleanup runs.
		Resume Erro
		
	End Function
End Class
