Friend Class fSplash

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        Me.ObjectIsInitializing = True
        InitializeComponent()
        Me.ObjectIsInitializing = False
    End Sub
	
	Private Sub Form_Load() Handles MyBase.Load
		' Any error below is skipped, so a failed step still lets the form load.
		On Error Resume Next
		
		' Uses only the main window's size, not its position: a height of 600 with this 246 gives
		' Top 177.
		Me.Top = (DBAtuLib.FMDI.Height - Me.Height) / 2
		Me.Left = (DBAtuLib.FMDI.Width - Me.Width) / 2

        ' With Major 2, Minor 1 and Revision 5, the caption reads "Versão 2.1.5".
        lblVersion.Caption = "Versão " & VisualBasic6_Support.App6.Major & "." & VisualBasic6_Support.App6.Minor & "." & VisualBasic6_Support.App6.Revision
        lblCopyright.Caption = DBAtuLib.CR_COPYRIGHT
    End Sub
	
	Private Sub Frame1_Click() Handles Frame1.Click
		VBLibrary.VB6Methods.Unload6(Me)
	End Sub
End Class
