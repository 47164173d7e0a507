' Stand-in for the Windows help viewer (HtmlHelp), a host program that can't be had here: it says
' which help file and context were asked for.

Public Module CR77LibHHelp

    Public Function HtmlHelp(ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
        VBLibrary.VB6Methods.MsgBox6("Ajuda: " & pszFile & " (contexto " & dwData & ")", MsgBoxStyle.Information, "Ajuda")
        Return 0
    End Function

End Module
