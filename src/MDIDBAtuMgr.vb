' Main MDI window of a database update manager. Loading fills the database type names, sets the
' help file and disables update and logout. Login, from the menu or the toolbar, opens a
' connection through the connection manager and fills the shared HCNX fields; only an open
' connection leads on to the login dialog. LiberaAcessos switches the menus and toolbar to the
' logged-in state, and logout closes the connection and restores the logged-out state.
Option Explicit On

Imports VBLibrary
Imports ADODB

Friend Class MDIDBAtuMgr
    Inherits VB6MdiForm
    Public mnuArqOpc As VB6ControlArray(Of VB6Menu)
    Public mnuOperOpc As VB6ControlArray(Of VB6Menu)
    Public mnuAjuOpc As VB6ControlArray(Of VB6Menu)

    Private Sub MDIForm_Load() Handles MyBase.Load
        FMDI = Me

        ' Indices 0 to 5 exist but only 0 to 4 are filled. sConecta looks a name up by
        ' HCNX.BDTipo, so TipoBD 2 gives "MS SQL SERVER".
        ReDim I_vBDNome(5)

        I_vBDNome(0) = "MS ACCESS"
        I_vBDNome(1) = "ORACLE"
        I_vBDNome(2) = "MS SQL SERVER"
        I_vBDNome(3) = "POSTGRESQL"
        I_vBDNome(4) = "SAP HANA"

        CR_COPYRIGHT = "(c)1995-" & Year(Now) & " by Contoso Software"

        ' Logged-out state. sLogout and LiberaAcessos toggle these same six controls, so keep all
        ' three places in step.
        mnuOperacao.Enabled = False
        Toolbar1.Buttons("ATUALIZA").Enabled = False
        mnuArqOpc(1).Enabled = False
        Toolbar1.Buttons("LOGOUT").Enabled = False

        App6.HelpFile = I_sSisPath & "help\" & "DBAtu77.chm"

    End Sub

    ''' <summary>
    ''' Closes only an open connection, then clears the reference so the next sConecta starts fresh.
    ''' Errors are ignored, so logout and unload always finish.
    ''' </summary>
    Private Sub sFechaConexao()
        On Error Resume Next

        If Not IsNothing(HCNX.Cnx) Then
            If HCNX.Cnx.State = ADODB.ObjectStateEnum.adStateOpen Then HCNX.Cnx.Close()
        End If
        HCNX.Cnx = Nothing
    End Sub
    Private Sub sLogout()
        On Error Resume Next

        oAudit.CR_Registra("Saída Gerenciador de Atualizações do HUMANUS(r)")

        sFechaConexao()

        ' The conversion form is unloaded only when its Count is not null.
        If Not IsNull6(ATU_ConvBD.Count) Then
            Unload6(ATU_ConvBD)
        End If

        mnuOperacao.Enabled = False
        Toolbar1.Buttons("ATUALIZA").Enabled = False
        mnuArqOpc(0).Enabled = True
        Toolbar1.Buttons("LOGIN").Enabled = True
        mnuArqOpc(1).Enabled = False
        Toolbar1.Buttons("LOGOUT").Enabled = False

    End Sub

    Private Sub MDIForm_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next

        MousePointer = VBRUN.MousePointerConstants.vbHourglass

        sFechaConexao()

        MousePointer = VBRUN.MousePointerConstants.vbDefault
    End Sub

    ''' <summary>
    ''' Index 0 opens HTML help with command 15 for the form's help context, and index 2 shows the
    ''' splash form modally.
    ''' </summary>
    Private Sub mnuAjuOpc_Click(ByRef Index As Short)
        On Error Resume Next

        Select Case Index
            Case 0
                Call CR77LibHHelp.HtmlHelp(FMDI.hWnd, App6.HelpFile, 15, FMDI.HelpContextID)

            Case 2
                fSplash.Show(1, Nothing)

        End Select

    End Sub

    ''' <summary>
    ''' mnuArqOpc is built from items 000, 001 and 003, which match cases 0, 1 and 3; case 2 does
    ''' nothing.
    ''' </summary>
    Private Sub mnuArqOpc_Click(ByRef Index As Short)
        On Error Resume Next

        Select Case Index
            Case 0
                sLogin()

            Case 1
                sLogout()

            Case 2
                '-Linha separadora

            Case 3
                oAudit.CR_Registra("Saída Gerenciador de Atualizações do HUMANUS(r)")
                Unload6(Me)

        End Select

    End Sub

    Private Sub mnuOperOpc_Click(ByRef Index As Short)
        On Error Resume Next

        ' Every operation entry opens the conversion form modelessly, whatever the Index; the
        ' toolbar's ATUALIZA key arrives here with 0.
        ATU_ConvBD.Show(0, Nothing)

    End Sub

    Private Sub Toolbar1_ButtonClick(ByVal Button As VB6Button) Handles Toolbar1.ButtonClick
        On Error Resume Next

        Select Case Button.Key

            Case "SAI"
                oAudit.CR_Registra("Saída Gerenciador de Atualizações do HUMANUS(r)")
                Unload6(Me)

            Case "LOGIN"
                sLogin()

            Case "LOGOUT"
                sLogout()

            Case "ATUALIZA"
                mnuOperOpc_Click(0)

            Case "AJUDA"
                mnuAjuOpc_Click(0)

        End Select


    End Sub

    Public Sub LiberaAcessos()

        mnuOperacao.Enabled = True
        Toolbar1.Buttons("ATUALIZA").Enabled = True
        mnuArqOpc(0).Enabled = False
        Toolbar1.Buttons("LOGIN").Enabled = False
        mnuArqOpc(1).Enabled = True
        Toolbar1.Buttons("LOGOUT").Enabled = True

    End Sub

    ''' <summary>
    ''' The login dialog appears only when sConecta set BDAberto; after a failure nothing is shown.
    ''' </summary>
    Private Sub sLogin()
        sConecta()

        If HCNX.BDAberto Then
            ATU_Login.Show(1)
        End If
    End Sub

    Private Sub sConecta()
        Try
            Dim oCnxMgr As New CRCnxMgr80.CRGerenciadorConexao
            Dim oCfgReg As CRCfgMgr80.CRRegConexao

            MousePointer = VBRUN.MousePointerConstants.vbHourglass

            ' Cleared first, so an exception or a missing registry configuration leaves it False
            ' and sLogin skips the dialog.
            HCNX.BDAberto = False

            DoEvents6()

            HCNX.Cnx = New ADODB.Connection

            MousePointer = VBRUN.MousePointerConstants.vbHourglass

            With oCnxMgr
                .CR_Versao = I_sVersao
                ' In ADO a CommandTimeout of 0 means commands never time out.
                .CR_BDConexao.CommandTimeout = 0
                .CR_AbreConexao(0, False, Nothing, False)

                oCfgReg = .CR_BDRegConexao

                ' Connection details are copied, and the manager's connection replaces the new one
                ' from above, only when a registry configuration was returned.
                If Not oCfgReg Is Nothing Then
                    HCNX.DSN = oCfgReg.FonteDados
                    HCNX.BDCnxStr = .CR_BDCnxString
                    HCNX.BDTipo = oCfgReg.TipoBD
                    HCNX.BDModelo = I_vBDNome(HCNX.BDTipo)
                    HCNX.UsrID = oCfgReg.UserID
                    HCNX.UsrPWD = oCfgReg.UserPWD

                    HCNX.Cnx = .CR_BDConexao
                    HCNX.BDAberto = True
                End If
            End With

        Catch oErr As Exception
            ' Shows the error number, message, stack trace and Erl. The Finally block restores the
            ' cursor either way.
            MsgBox6("(" & Err.Number & ")-" & oErr.Message & vbNewLine & oErr.StackTrace, MsgBoxStyle.Critical, "Abertura Conexão - Linha: " & Erl())
        Finally
            MousePointer = VBRUN.MousePointerConstants.vbDefault
        End Try

    End Sub

    ''' <summary>
    ''' Builds the designer controls, then wraps the menu items in the three control arrays, which
    ''' the load handler needs when it indexes mnuArqOpc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub InitializeComponents()
        ObjectIsInitializing = True
        InitializeComponent()
        mnuArqOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuArqOpc_000, mnuArqOpc_001, mnuArqOpc_003})
        mnuOperOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuOperOpc_000})
        mnuAjuOpc = New VB6ControlArray(Of VB6Menu)(New VB6Menu() {mnuAjuOpc_000, mnuAjuOpc_002})
        ObjectIsInitializing = False
    End Sub

End Class
