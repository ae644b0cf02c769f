' Stands in for the enums and the request/answer data types of the invoice DLL OnlineSzamla (NAV Online Számla 3.0).
' Answers are read into these classes by local element names (SzlaRequestBase.Map).

Public Enum ManageInvoiceOperationType
    CREATE
    MODIFY
    STORNO
End Enum

Public Enum InvoiceDirectionType
    INBOUND
    OUTBOUND
End Enum

Public Enum FunctionCodeType
    OK
    [ERROR]
    WARN
End Enum

Public Enum InvoiceStatusType
    RECEIVED
    PROCESSING
    SAVED
    DONE
    ABORTED
End Enum

Public Class BasicResultType
    Public Property funcCode As FunctionCodeType
    Public Property errorCode As String
    Public Property message As String
End Class

Public Class TechnicalValidationResultType
    Public Property validationResultCode As String
    Public Property validationErrorCode As String
    Public Property message As String
End Class

Public Class BusinessValidationResultType
    Public Property validationResultCode As String
    Public Property validationErrorCode As String
    Public Property message As String
End Class

''' <summary>The answer of a refused request.</summary>
Public Class GeneralErrorResponse
    Public Property result As BasicResultType
    Public Property technicalValidationMessages As TechnicalValidationResultType()
End Class

''' <summary>The answer of manageInvoice and manageAnnulment.</summary>
Public Class ManageInvoiceResponse
    Public Property result As BasicResultType
    Public Property transactionId As String
End Class

Public Class ProcessingResultType
    Public Property index As Integer
    Public Property invoiceStatus As InvoiceStatusType
    Public Property technicalValidationMessages As TechnicalValidationResultType()
    Public Property businessValidationMessages As BusinessValidationResultType()
End Class

Public Class ProcessingResultListType
    Public Property processingResult As ProcessingResultType()
End Class

Public Class QueryTransactionStatusResponse
    Public Property processingResults As ProcessingResultListType
End Class

Public Class TransactionType
    Public Property transactionId As String
    Public Property requestStatus As String
    Public Property technicalAnnulment As Boolean
    Public Property originRequestVersion As String
    Public Property itemCount As Integer
    Public Property insDate As Date
    Public Property insCusUser As String
    Public Property source As String
End Class

Public Class InvoiceDigestType
    Public Property invoiceNumber As String
    Public Property invoiceOperation As ManageInvoiceOperationType
    Public Property invoiceIssueDate As Date
    Public Property supplierTaxNumber As String
    Public Property supplierName As String
    Public Property customerTaxNumber As String
    Public Property customerName As String
    Public Property currency As String
    Public Property invoiceNetAmount As Decimal
    Public Property invoiceVatAmount As Decimal
    Public Property transactionId As String
    Public Property index As Integer
    Public Property insDate As Date
End Class

Public Class InvoiceDigestResultType
    Public Property currentPage As Integer
    Public Property availablePage As Integer
    Public Property invoiceDigest As InvoiceDigestType()
End Class

Public Class TaxNumberType
    Public Property taxpayerId As String
    Public Property vatCode As String
    Public Property countyCode As String
End Class

Public Class DetailedAddressType
    Public Property countryCode As String
    Public Property postalCode As String
    Public Property city As String
    Public Property streetName As String
    Public Property publicPlaceCategory As String
    Public Property number As String
End Class

Public Class SimpleAddressType
    Public Property countryCode As String
    Public Property postalCode As String
    Public Property city As String
    Public Property additionalAddressDetail As String
End Class

Public Class TaxpayerAddressItemType
    Public Property taxpayerAddressType As String
    Public Property taxpayerAddress As DetailedAddressType
End Class

Public Class TaxpayerDataType
    Public Property taxpayerName As String
    Public Property taxNumberDetail As TaxNumberType
    ''' <summary>The items of the answer's taxpayerAddressList (a property named ...List is read as a wrapper).</summary>
    Public Property taxpayerAddressList As TaxpayerAddressItemType()
End Class

Public Class QueryTaxpayerResponse
    Public Property result As BasicResultType
    Public Property infoDate As Date
    Public Property taxpayerValidity As Boolean
    Public Property taxpayerData As TaxpayerDataType
End Class

''' <summary>One flat row of a taxpayer answer, for a grid.</summary>
Public Class taxPayerDatas
    Public Property taxpayerName As String
    Public Property taxNumber As String
    Public Property taxPayerValidity As Boolean
    Public Property infoDate As Date
End Class

Public Class DateTimeIntervalParamType
    Public Property dateTimeFrom As Date
    Public Property dateTimeTo As Date
End Class

Public Class InvoiceNumberQueryType
    Public Property invoiceNumber As String
    Public Property invoiceDirection As InvoiceDirectionType
    Public Property supplierTaxNumber As String
End Class

Public Class InvoiceChainQueryType
    Public Property invoiceNumber As String
    Public Property invoiceDirection As InvoiceDirectionType
    Public Property taxNumber As String
End Class
