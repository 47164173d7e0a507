' Holds an ADODB connection together with its data source, database, credential and open-state
' settings as a single value-type record.
Option Strict Off
Option Explicit On
Friend Structure TD_Conexao
    Dim Cnx As ADODB.Connection
    Dim DSN As String
    Dim BDTipo As Short
    Dim BDModelo As String
    Dim BDNome As String
    Dim BDPath As String
    Dim BDCnxStr As String
    ''' <summary>
    ''' VariantBool marshalling makes these two flags COM VARIANT_BOOL values whenever the structure
    ''' crosses into unmanaged code.
    ''' </summary>
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VariantBool)> _
    Dim BDAberto As Boolean
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VariantBool)> _
    Dim BDFixaTipo As Boolean
    Dim UsrID As String
    Dim UsrPWD As String
    Dim PrivilegioPadrao As String
End Structure
