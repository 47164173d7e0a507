Imports Microsoft.Win32

''' <summary>
''' Tests of the About, Help and Sair commands of the main window. The constructor only resets Ui
''' and does not rerun the database setup.
''' </summary>
Public Class MainWindowTests
    Public Sub New()
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndCopyrightAndAClickClosesIt()
        Dim closedByClick As Boolean
        Ui.OnShow(Of fSplash)(Sub(f)
                                  Assert.Equal("Versão 8.0.0", f.lblVersion.Caption)
                                  Assert.Equal("(c)1995-" & Year(Now) & " by Contoso Software", f.lblCopyright.Caption)
                                  AddHandler f.Unload, Sub(ByRef Cancel As Short) closedByClick = True
                                  ' OnMouseUp is protected, so reflection calls it on Frame1 to
                                  ' act as a left click. The Unload handler records that this
                                  ' click closed the form.
                                  GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.Frame1, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                                  Assert.True(closedByClick)
                              End Sub)
        ' The third Help entry shows the About form, and the action above runs while it waits.
        Ui.StartMain("21", Sub(m) m.mnuAjuOpc(2).PerformClick())
    End Sub

    <Fact>
    Public Sub HelpMenuAndButtonOpenTheHelpFileOfTheInstallFolder()
        Ui.StartMain("21", Sub(m)
                               m.mnuAjuOpc(0).PerformClick()
                               m.Toolbar1_Control.Items(5).PerformClick()
                           End Sub)
        ' The help file path is built from the install folder stored in the registry. The menu
        ' entry and toolbar item 5 must each record this same text.
        Dim dirSistema As String = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE\Humanus\8.0\Aplicativo").GetValue("DirSistema"))
        Dim expected As String = "Ajuda: " & dirSistema & "\help\DBAtu77.chm (contexto 10000000)"
        Assert.Equal({expected, expected}, Ui.Prompts)
    End Sub

    <Fact>
    Public Sub SairMenuAndButtonCloseTheProgram()
        Dim closed As New List(Of Boolean)
        Ui.StartMain("21", Sub(m)
                               ' The fourth File entry and toolbar item 0 each end the program,
                               ' which shows as the main window being disposed.
                               m.mnuArqOpc(3).PerformClick()
                               closed.Add(m.IsDisposed)
                           End Sub)
        Ui.StartMain("21", Sub(m)
                               m.Toolbar1_Control.Items(0).PerformClick()
                               closed.Add(m.IsDisposed)
                           End Sub)
        Assert.Equal({True, True}, closed)
    End Sub
End Class
