' Declares the COM interface for the taxpayer query, with a fixed Guid. SetTaxNumber supplies the
' number, and the shared GenXML and Send members carry the request. The result can be read as
' typed objects (TaxPayer, taxPayerData, taxPayerAddress), as a validity flag and infoDate, as
' arrays or delimited text, or as ComStructure lists. Errors are exposed as generalError and as
' technical validation results.
Imports OnlineSzamla
Imports System.Runtime.InteropServices
Imports OlszComm.ComHelper

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("72a09889-ac60-4384-917e-9eb3ba58e9c7")> _
Public Interface ISzlaQueryTaxPayer
    ReadOnly Property response() As String
    ReadOnly Property errorresponse() As String
    ReadOnly Property generalError() As GeneralErrorResponse
    ReadOnly Property TaxPayer() As QueryTaxpayerResponse
    Function GenXML() As String
    Function getTechnicalValidationMessages() As TechnicalValidationResultType()
    Sub Send(ByVal xmldata As String)
    Function SetPropertyEx(ByVal [property] As String, ByVal value As Object, Optional ByVal create As Boolean = False) As Object
    Function GetProperty(ByVal [Property] As String) As Object
    Function writeErrorMessagesDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String

    ReadOnly Property isValidTaxpayer As Boolean
    ReadOnly Property infoDate As Date
    ReadOnly Property taxPayerData As taxPayerDatas
    ReadOnly Property taxPayerAddress As SimpleAddressType
    Sub SetTaxNumber(ByVal taxNumber As String)
    Function getTaxPayerDatasArray() As taxPayerDatas()
    Function getTaxPayerDatasDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String

    ''' <summary>
    ''' The ComStructure forms of the taxpayer data and address. getTaxPayerData returns a single
    ''' taxPayerDataItem instead.
    ''' </summary>
    Function getTaxPayerDataList() As ComStructure
    Function getTaxPayerData() As taxPayerDataItem
    Function getTaxPayerAddressList() As ComStructure
End Interface
