' Drives the program's windows for the tests: answers its message boxes and acts on each window
' that waits for the user (a modal form, or the main window's own message loop).
Imports System.Diagnostics
Imports VBLibrary

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui
    ''' <summary>The prompts of the message boxes shown, in order; each is answered OK.</summary>
    Public ReadOnly Prompts As New List(Of String)
    ''' <summary>Their titles, in the same order.</summary>
    Public ReadOnly Titles As New List(Of String)
    Private ReadOnly actions As New Dictionary(Of Type, Action(Of VB6Form))
    Private failure As Exception

    Public Sub Reset()
        Prompts.Clear()
        Titles.Clear()
        actions.Clear()
        failure = Nothing
        VB6Methods.MsgBoxHandler = Function(prompt, title)
                                       Prompts.Add(prompt)
                                       Titles.Add(title)
                                       Return MsgBoxResult.Ok
                                   End Function
        VB6Form.ShowHandler = AddressOf Act
        VB6CommonDialog.OpenHandler = Nothing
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
    ''' <summary>Puts the databases back as the setup leaves them (mode "access": the Access-type customer).</summary>
    Public Sub Setup(Optional ByVal mode As String = "")
        Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(dir.FullName, "stubs", "setup.sh"))
            dir = dir.Parent
        Loop
        Using p As Process = Process.Start(New ProcessStartInfo("bash", "stubs/setup.sh " & mode) With {.WorkingDirectory = dir.FullName, .UseShellExecute = False})
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ''' <summary>The first column of the first row of a query on the customer database.</summary>
    Public Function Scalar(ByVal sql As String, Optional ByVal dsn As String = "HUMANUS") As Object
        Using cnx As New Data.Odbc.OdbcConnection("DSN=" & dsn & ";UID=humanus;PWD=humanus")
            cnx.Open()
            Using cmd As New Data.Odbc.OdbcCommand(sql, cnx)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Logs in from the main window's Login menu with the given user and password.</summary>
    Public Sub Login(ByVal m As MDIDBAtuMgr, ByVal user As String, ByVal password As String)
        OnShow(Of ATU_Login)(Sub(f)
                                 f.txUserID.Text = user
                                 f.txUserPWD.Text = password
                                 f.cmdLogin.PerformClick()
                             End Sub)
        m.mnuArqOpc(0).PerformClick()
    End Sub

    ''' <summary>The update window open in the main window, or Nothing.</summary>
    Public Function ConvBD(ByVal m As MDIDBAtuMgr) As ATU_ConvBD
        Return m.MdiChildren.OfType(Of ATU_ConvBD)().SingleOrDefault()
    End Function
End Module
