Namespace ComHelper

    ''' <summary>
    ''' A list that COM clients can walk. Item counts from 1, as COM clients such as Visual FoxPro do.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class ComStructure
        Private ReadOnly _items As New List(Of Object)

        Public Sub Add(item As Object)
            _items.Add(item)
        End Sub

        Public Function Item(index As Integer) As Object
            Return _items(index - 1)
        End Function

        Public Function toArray() As Object()
            Return _items.ToArray
        End Function
    End Class

    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class ErrorMessageItem
        Public Property funcCode As String
        Public Property errorCode As String
        Public Property message As String
        Public Property validationResultCode As String
        Public Property validationErrorCode As String
        Public Property validationMessage As String
        Public Property validationResult As String
    End Class

    ''' <summary>
    ''' Filled from TaxpayerDataType by the same-named properties; taxPayerTaxNumber is set apart.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class taxPayerDataItem
        Public Property taxpayerName As String
        Public Property taxPayerTaxNumber As String
    End Class

    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class taxPayerAddressItem
        Public Property taxpayerAddressType As String
        Public Property countryCode As String
        Public Property postalCode As String
        Public Property city As String
        Public Property streetName As String
        Public Property publicPlaceCategory As String
        Public Property number As String
    End Class

    ''' <summary>
    ''' ReturnTransActionList copies every TransactionType property into the one of the same name and
    ''' type here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Class TransactionItem
        Public Property transactionId As String
        Public Property requestStatus As String
        Public Property technicalAnnulment As Boolean
        Public Property originRequestVersion As String
        Public Property itemCount As Integer
        Public Property insDate As Date
        Public Property insCusUser As String
        Public Property source As String
    End Class

End Namespace

''' <summary>
''' The digest list that ReturnDigestList gives, created by ProgId
''' OlszComm.ReturnDigest.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)>
Public Class ReturnDigest
    Inherits ComHelper.ComStructure
End Class

''' <summary>
''' The error message list that ReturnErrorMessageList gives, created by ProgId
''' OlszComm.ReturnErrorMessage.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)>
Public Class ReturnErrorMessage
    Inherits ComHelper.ComStructure
End Class
