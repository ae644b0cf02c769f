' Declares the COM interface that VFPInterface implements: initialisation, XML generation for a
' tcSorszam and data path, a connect-string array and a version string.
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("22f5f42b-3254-473e-a403-f037271425b2")> _
Public Interface IVFPInterface
    Sub InitUtils()
    Function SendNavXML(ByVal tcSorszam As String, ByVal data_path As String) As Boolean
    Function GetNavXML(ByVal tcSorszam As String, ByVal data_path As String) As String
    Property Connectstrings() As String()
    ReadOnly Property Version() As String

End Interface
