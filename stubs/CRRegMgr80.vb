' Stand-in for the maker's registry component (CRRegMgr80), over Microsoft.Win32.Registry
' (Mono keeps its own registry under /etc/mono/registry).
Imports Microsoft.Win32

Namespace CRRegMgr80

    Public Enum crEnumTipoHKEY
        crHKEY_CURRENT_USER = 1
        crHKEY_LOCAL_MACHINE = 2
    End Enum

    Public Class CRRegistry
        Public Property CR_HKEY As crEnumTipoHKEY = crEnumTipoHKEY.crHKEY_LOCAL_MACHINE
        Public Property CR_PermanentKey As String = ""
        Public Property CR_SubKey As String = ""

        ''' <summary>Value Name of &lt;CR_HKEY&gt;\&lt;CR_PermanentKey&gt;\&lt;CR_SubKey&gt;\Section; "" where it is missing.</summary>
        Public Function CR_LeValor(ByVal Section As String, ByVal Name As String) As String
            Dim root As RegistryKey = If(CR_HKEY = crEnumTipoHKEY.crHKEY_CURRENT_USER, Registry.CurrentUser, Registry.LocalMachine)
            Using key As RegistryKey = root.OpenSubKey(CR_PermanentKey & "\" & CR_SubKey & "\" & Section)
                If key Is Nothing Then Return ""
                Return CStr(key.GetValue(Name, "") & "")
            End Using
        End Function
    End Class

End Namespace
