' Exposes the taxpayer query to COM by wrapping one OnlineSzamla.SzlaQueryTaxpayer. A caller sets
' the tax number, sends the query, and then reads the validity flag, the date, the data and the
' address, or the raw TaxPayer and generalError responses. The conversion functions flatten
' TaxPayer.taxpayerData into taxPayerDataItem and taxPayerAddressItem objects. They do this by
' copying every public property whose name also exists on the target type, so COM clients get
' simple objects and ComStructure lists.
Imports System.Runtime.InteropServices
Imports OnlineSzamla

<ComVisible(True)>
<Guid(SzlaQueryTaxPayer.ClassId)>
<ComDefaultInterface(GetType(ISzlaQueryTaxPayer))> _
Public Class SzlaQueryTaxPayer
    Implements ISzlaQueryTaxPayer
    ''' <summary>
    ''' All query input and the returned TaxPayer data live on this one object, which the
    ''' constructor creates.
    ''' </summary>
    Private _tprq As OnlineSzamla.SzlaQueryTaxpayer

    Public Const ClassId As String = "e1a94b45-b5c0-4fc2-94a8-73b7e63eccb9"
    Public Const InterfaceId As String = "72a09889-ac60-4384-917e-9eb3ba58e9c7"
    Public Const EventsId As String = "a4aaa04a-9aeb-40c5-b25d-190d3eddb047"

    Public Sub New()
        _tprq = New OnlineSzamla.SzlaQueryTaxpayer()

    End Sub
    Public ReadOnly Property errorresponse As String Implements ISzlaQueryTaxPayer.errorresponse
        Get
            Return _tprq.errorresponse
        End Get
    End Property
    Public Function GenXML() As String Implements ISzlaQueryTaxPayer.GenXML
        Return _tprq.GenXML()
    End Function
    Public ReadOnly Property response As String Implements ISzlaQueryTaxPayer.response
        Get
            Return _tprq.response
        End Get
    End Property
    Public Sub Send(xmldata As String) Implements ISzlaQueryTaxPayer.Send
        _tprq.Send(xmldata)
    End Sub
    Public Function writeErrorMessagesDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTaxPayer.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(_tprq, header, delimiter)
    End Function

    Public ReadOnly Property isValidTaxpayer As Boolean Implements ISzlaQueryTaxPayer.isValidTaxpayer
        Get
            Return _tprq.isValidTaxpayer
        End Get
    End Property
    Public ReadOnly Property infoDate As Date Implements ISzlaQueryTaxPayer.infoDate
        Get
            Return _tprq.infoDate
        End Get
    End Property
    Public ReadOnly Property taxPayerData As taxPayerDatas Implements ISzlaQueryTaxPayer.taxPayerData
        Get
            Return _tprq.taxPayerData
        End Get
    End Property
    Public ReadOnly Property taxPayerAddress As SimpleAddressType Implements ISzlaQueryTaxPayer.taxPayerAddress
        Get
            Return _tprq.taxPayerAddress
        End Get
    End Property
    ''' <summary>
    ''' Writes taxNumber straight to the wrapped query's field, with no check or reformatting.
    ''' </summary>
    Public Sub SetTaxNumber(taxNumber As String) Implements ISzlaQueryTaxPayer.SetTaxNumber
        _tprq.taxNumber = taxNumber
    End Sub
    Public Function GetProperty([Property] As String) As Object Implements ISzlaQueryTaxPayer.GetProperty
        Return OnlineSzamla.Utils.GetPropertyEx(_tprq, [Property])
    End Function
    Public Function getTaxPayerDatasArray() As taxPayerDatas() Implements ISzlaQueryTaxPayer.getTaxPayerDatasArray
        Return _tprq.getTaxPayerDatasArray
    End Function
    Public Function getTaxPayerDatasDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements ISzlaQueryTaxPayer.getTaxPayerDatasDelimited
        Return _tprq.getTaxPayerDatasDelimited(header, delimiter)
    End Function
    ''' <summary>
    ''' Builds one taxPayerDataItem from TaxPayer.taxpayerData. Both TaxPayer and taxpayerData must
    ''' be present, because they are dereferenced without a check.
    ''' </summary>
    Public Function getTaxPayerData() As taxPayerDataItem Implements ISzlaQueryTaxPayer.getTaxPayerData
        Dim cs As New taxPayerDataItem()
        Dim tpd As TaxpayerDataType = _tprq.TaxPayer.taxpayerData

        ' Reflection maps the properties by name. A source property with no counterpart of the
        ' same name on taxPayerDataItem is skipped, and target properties with no source stay at
        ' their defaults.
        Dim ot As Type = tpd.GetType()
        Dim ct As Type = cs.GetType()
        For Each p As Reflection.PropertyInfo In ot.GetProperties()
            ' cp is typed Object, so the SetValue call below is bound late at run time. If the two
            ' property types differ and the value cannot be assigned, that call throws.
            Dim cp As Object = ct.GetProperty(p.Name)
            If cp IsNot Nothing Then
                cp.SetValue(cs, p.GetValue(tpd, Nothing), Nothing)
            End If
        Next

        ' The tax number is assembled from its three parts with dashes: taxpayerId "12345678",
        ' vatCode "2" and countyCode "41" give "12345678-2-41". A part that is Nothing counts as
        ' empty under &, so the dashes still appear.
        cs.taxPayerTaxNumber = tpd.taxNumberDetail.taxpayerId & "-" & tpd.taxNumberDetail.vatCode & "-" & tpd.taxNumberDetail.countyCode
        Return cs
    End Function
    ''' <summary>
    ''' Does the same copy as getTaxPayerData but wraps the single item in a ComStructure. The list
    ''' therefore always holds exactly one entry.
    ''' </summary>
    Public Function getTaxPayerDataList() As ComStructure Implements ISzlaQueryTaxPayer.getTaxPayerDataList
        Dim cs As New ComStructure()
        Dim tpd As New taxPayerDataItem()
        Dim tpdata As TaxpayerDataType = _tprq.TaxPayer.taxpayerData

        Dim ot As Type = tpdata.GetType()
        Dim ct As Type = tpd.GetType()

        For Each p As Reflection.PropertyInfo In ot.GetProperties()
            Dim cp As Object = ct.GetProperty(p.Name)
            If cp IsNot Nothing Then
                cp.SetValue(tpd, p.GetValue(tpdata, Nothing), Nothing)
            End If
        Next
        tpd.taxPayerTaxNumber = tpdata.taxNumberDetail.taxpayerId & "-" & tpdata.taxNumberDetail.vatCode & "-" & tpdata.taxNumberDetail.countyCode
        cs.Add(tpd)
        Return cs
    End Function
    ''' <summary>
    ''' Produces one taxPayerAddressItem per entry of taxpayerAddressList. An empty list gives an
    ''' empty ComStructure.
    ''' </summary>
    Public Function getTaxPayerAddressList() As ComStructure Implements ISzlaQueryTaxPayer.getTaxPayerAddressList
        Dim cs As New ComStructure()

        For i As Integer = 0 To _tprq.TaxPayer.taxpayerData.taxpayerAddressList.Length - 1
            Dim tpd As New taxPayerAddressItem()
            Dim addr As DetailedAddressType = _tprq.TaxPayer.taxpayerData.taxpayerAddressList(i).taxpayerAddress
            ' The address type sits on the list entry, not on the nested address, so it is set by
            ' hand before the reflection copy. It is kept unless the address type also has a
            ' property named taxpayerAddressType.
            tpd.taxpayerAddressType = _tprq.TaxPayer.taxpayerData.taxpayerAddressList(i).taxpayerAddressType

            Dim ot As Type = addr.GetType()
            Dim ct As Type = tpd.GetType()
            For Each p As Reflection.PropertyInfo In ot.GetProperties()
                Dim cp As Object = ct.GetProperty(p.Name)
                If cp IsNot Nothing Then
                    cp.SetValue(tpd, p.GetValue(addr, Nothing), Nothing)
                End If
            Next

            cs.Add(tpd)
        Next
        Return cs
    End Function
    Public Function SetPropertyEx([property] As String, value As Object, Optional create As Boolean = False) As Object Implements ISzlaQueryTaxPayer.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(_tprq, [property], value, create)
    End Function
    Public ReadOnly Property generalError As GeneralErrorResponse Implements ISzlaQueryTaxPayer.generalError
        Get
            Return _tprq.GeneralError
        End Get
    End Property

    ''' <summary>
    ''' This exposes the whole deserialized response, which is the same object that the flattening
    ''' functions read.
    ''' </summary>
    Public ReadOnly Property TaxPayer As QueryTaxpayerResponse Implements ISzlaQueryTaxPayer.TaxPayer
        Get
            Return _tprq.TaxPayer()
        End Get
    End Property
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType() Implements ISzlaQueryTaxPayer.getTechnicalValidationMessages
        Return _tprq.getTechnicalValidationMessages
    End Function

End Class
