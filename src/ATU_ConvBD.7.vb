Option Strict Off
Option Explicit On
Partial Friend Class ATU_ConvBD
    Inherits VBLibrary.VB6Form
#Region "Windows Form Designer generated code "
#End Region
End Class
