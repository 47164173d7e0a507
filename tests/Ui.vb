' Drives the program's windows for the tests: answers its message boxes and acts on each window
' that waits for the user (a modal form, or the main window's own message loop).
Imports VBLibrary

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui
    ''' <summary>The prompts of the message boxes shown, in order; each is answered OK.</summary>
    Public ReadOnly Prompts As New List(Of String)
    Private ReadOnly actions As New Dictionary(Of Type, Action(Of VB6Form))
    Private failure As Exception

    Public Sub Reset()
        Prompts.Clear()
        actions.Clear()
        failure = Nothing
        VB6Methods.MsgBoxHandler = Function(prompt, title)
                                       Prompts.Add(prompt)
                                       Return MsgBoxResult.Ok
                                   End Function
        VB6Form.ShowHandler = AddressOf Act
    End Sub

    ''' <summary>What to do with a window of type T when it waits for the user.</summary>
    Public Sub OnShow(Of T As VB6Form)(ByVal action As Action(Of T))
        actions(GetType(T)) = Sub(f) action(CType(f, T))
    End Sub

    Private Sub Act(ByVal f As VB6Form)
        Dim action As Action(Of VB6Form) = Nothing
        If failure IsNot Nothing OrElse Not actions.TryGetValue(f.GetType(), action) Then Return
        Try
            action(f)
        Catch ex As Exception
            failure = ex
        End Try
    End Sub

    ''' <summary>Runs the program's code and rethrows what failed inside its windows.</summary>
    Public Sub Run(ByVal code As Action)
        code()
        If failure IsNot Nothing Then Throw New Exception("In a window: " & failure.Message, failure)
    End Sub

    ''' <summary>Starts the program with service number pServico and acts on its main window.</summary>
    Public Sub StartMain(ByVal pServico As String, ByVal onMain As Action(Of MDIDBAtuMgr))
        OnShow(Of ATU_Parametros)(Sub(f)
                                      f.txNroServico.Text = pServico
                                      f.cmdContinue.PerformClick()
                                  End Sub)
        OnShow(onMain)
        Run(AddressOf DBMAIN.Main)
    End Sub

    ''' <summary>Clicks the Sair button of a form's CRTBAR.</summary>
    Public Sub ClickSair(ByVal bar As CRToolBar80.CRTBAR)
        CType(bar.Controls(0), ToolStrip).Items(0).PerformClick()
    End Sub
End Module
