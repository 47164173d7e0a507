' Asks for a service number and a dictionary-update choice, and turns them into a command string
' in I_sCommand. Loading the form centers it and clears I_sCommand. Continue checks the number,
' builds the string and unloads the form. The toolbar's SAI key unloads it and leaves I_sCommand
' empty.
Imports VBLibrary

Friend Partial Class ATU_Parametros

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub

    Private Sub cmdContinue_Click() Handles cmdContinue.Click

        ' Cleared first so that a failed check below leaves the command empty.
        I_sCommand = ""
        If Not VB6Methods.IsNumeric6(txNroServico.Text) Then
            VB6Methods.MsgBox6("Número do Serviço faltando ou inválido!", MsgBoxStyle.Critical, "Crítica")
            txNroServico.SetFocus()
            Exit Sub
        End If

        ' Val reads the text already found numeric, so 1 or 1000 is rejected here.
        If Val(txNroServico.Text) < 2 Or Val(txNroServico.Text) > 999 Then
            VB6Methods.MsgBox6("Número do Serviço deve estar entre 2 e 999!", MsgBoxStyle.Critical, "Crítica")
            txNroServico.SetFocus()
            Exit Sub
        End If
        ' The typed number is appended without surrounding spaces, so 12 with the box checked gives
        ' "SERV=12 DIC=S".
        I_sCommand = "SERV=" & Trim(txNroServico.Text)

        If chkAtualizaDicionario.Value = VBRUN.CheckBoxConstants.vbChecked Then
            I_sCommand = I_sCommand & " DIC=S"
        Else
            I_sCommand = I_sCommand & " DIC=N"
        End If

        VB6Methods.Unload6(Me)

    End Sub


    Private Sub CRTBAR1_Clicado(ByVal Button As Object) Handles CRTBAR1.Clicado

        ' Button is a late-bound Object, so if reading Key fails the click does nothing.
        On Error Resume Next

        Select Case Button.Key

            Case "SAI"

                VB6Methods.Unload6(Me)

        End Select

    End Sub

    Private Sub Form_Load() Handles MyBase.Load

        Me.Top = (VisualBasic6_Support.Screen6.Height - Me.Height) / 2
        Me.Left = (VisualBasic6_Support.Screen6.Width - Me.Width) / 2

        CRTBAR1.CR_MostraTitulo(gfMostraTitulo)
        CRTBAR1.CR_SetBarra("0")

        I_sCommand = ""

    End Sub

End Class
