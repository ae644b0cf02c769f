' Exposes the OnlineSzamla library's utility functions to COM clients through IUtils. Most members
' forward directly to members of OnlineSzamla.Utils or OnlineSzamla.UIUtils, reached through the
' type name. Credentials, settings and history therefore live in the library rather than in this
' object, and every Utils instance sees the same values. Construction fails unless the library
' reports a demo build. Only ReturnDigests and ReturnErrorMessageList build their results here;
' both produce ComStructure collections a COM client can walk.
Imports System
Imports OnlineSzamla
Imports OlszComm.ComHelper
Imports System.Windows.Forms


''' <summary>
''' The Guid must equal ClassId. ComDefaultInterface makes IUtils the interface that COM clients get
''' by default.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("a586c0a5-9821-4612-a86c-693f5996c960")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OlszComm.IUtils))> _
Public Class Utils
    Implements OlszComm.IUtils

    Const COM_DEMO_VERSION As Boolean = True
    Friend refuse_because_demo_dll As Boolean = False
    ''' <summary>
    ''' Shows a message box and then throws when OnlineSzamla.Utils.isDemoDLL() is false. A COM
    ''' client's create call then fails instead of receiving an object. The message says the COM
    ''' adapter only works with the demo library.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Dim mode = COM_DEMO_VERSION
        If Not OnlineSzamla.Utils.isDemoDLL() Then
            MessageBox.Show("A COM illesztő használata csak DEMO Onlineszámla DLL használatával lehetséges.")
            Throw New Exception()
        End If
    End Sub

    ''' <summary>
    ''' These constants repeat the Guid attributes on this class and on IUtils. Change them together
    ''' with those attributes.
    ''' </summary>
    Public Const ClassId As String = "a586c0a5-9821-4612-a86c-693f5996c960"
    Public Const InterfaceId As String = "541ae831-4577-4ffd-a76f-77f52b6b5a61"
    Public Const EventsId As String = "70178239-c658-4a68-92cc-5db9b9eaa75f"

    ''' <summary>
    ''' The setter stores the value in the library's shared member rather than in this instance, so
    ''' it is not tied to this object's lifetime.
    ''' </summary>
    Public WriteOnly Property login As String Implements IUtils.login
        Set(value As String)
            OnlineSzamla.Utils.login = value
        End Set
    End Property

    Public WriteOnly Property password As String Implements IUtils.password
        Set(value As String)
            OnlineSzamla.Utils.password = value
        End Set
    End Property

    Public WriteOnly Property taxNumber As String Implements IUtils.taxNumber
        Set(value As String)
            OnlineSzamla.Utils.taxNumber = value
        End Set
    End Property

    Public WriteOnly Property signKey As String Implements IUtils.signKey
        Set(value As String)
            OnlineSzamla.Utils.signKey = value
        End Set
    End Property

    Public WriteOnly Property decKey As String Implements IUtils.decKey
        Set(value As String)
            OnlineSzamla.Utils.decKey = value
        End Set
    End Property

    Public ReadOnly Property History As String Implements IUtils.History
        Get
            Return OnlineSzamla.Utils.History
        End Get
    End Property

    Public ReadOnly Property tesztUsed As Boolean Implements IUtils.tesztUsed
        Get
            Return OnlineSzamla.Utils.tesztUsed
        End Get
    End Property
    Public ReadOnly Property isDemoDLL As Boolean Implements IUtils.isDemoDLL
        Get
            Return OnlineSzamla.Utils.isDemoDLL()
        End Get
    End Property
    ''' <summary>
    ''' The three Init methods map onto the three Initparams overloads: no argument, a settings file
    ''' path, and a Boolean mode.
    ''' </summary>
    Public Sub InitParams() Implements IUtils.InitParams
        OnlineSzamla.Utils.Initparams()
    End Sub
    Public Sub InitparamsFrom(SettingsFile As String) Implements IUtils.InitparamsFrom
        OnlineSzamla.Utils.Initparams(SettingsFile)
    End Sub
    Public Sub InitparamsEmpty(mode As Boolean) Implements IUtils.InitparamsEmpty
        OnlineSzamla.Utils.Initparams(mode)
    End Sub

    Public Sub InitUser() Implements IUtils.InitUser
        OnlineSzamla.Utils.initUSer()
    End Sub

    ''' <summary>
    ''' Names and values are untyped (String and Object), so a misspelt setting name is only caught
    ''' at run time.
    ''' </summary>
    Public Function SetSettingsProperty([property] As String, value As Object) As Object Implements IUtils.SetSettingsProperty
        Return OnlineSzamla.Utils.SetSettingsProperty([property], value)
    End Function

    Public Function GetSettingsProperty([property] As String) As Object Implements IUtils.GetSettingsProperty
        Return OnlineSzamla.Utils.GetSettingsProperty([property])
    End Function

    Public Function GetPropertyEx(Parent As Object, [Property] As String) As Object Implements IUtils.GetPropertyEx
        Return OnlineSzamla.Utils.GetPropertyEx(Parent, [Property])
    End Function

    Public Function PrettyXML(XMLString As String) As String Implements IUtils.PrettyXML
        Return OnlineSzamla.Utils.PrettyXML(XMLString)
    End Function

    ''' <summary>
    ''' Calls the same UIUtils.Settings as SettingsFrom, passing an empty path instead of a file
    ''' name.
    ''' </summary>
    Public Sub Settings() Implements IUtils.Settings

        OnlineSzamla.UIUtils.Settings("")

    End Sub

    Public Sub SettingsFrom(SettingsFile As String) Implements IUtils.SettingsFrom
        OnlineSzamla.UIUtils.Settings(SettingsFile)
    End Sub
    Public Sub XMLStringViewer(XMLString As String) Implements IUtils.XMLStringViewer
        OnlineSzamla.UIUtils.XMLStringViewer(XMLString)
    End Sub

    ''' <summary>
    ''' These three methods wrap the same library error output as a List, an array and delimited
    ''' text. header and delimiter are forwarded unchanged.
    ''' </summary>
    Public Function writeErrorMessages(unirequest As Object) As List(Of ErrorMessages) Implements IUtils.writeErrorMessages
        Return OnlineSzamla.Utils.writeErrorMessages(unirequest)
    End Function

    Public Function writeErrorMessagesArray(unirequest As Object) As ErrorMessages() Implements IUtils.writeErrorMessagesArray
        Return OnlineSzamla.Utils.writeErrorMessagesArray(unirequest)
    End Function

    Public Function writeErrorMessagesDelimited(unirequest As Object, Optional header As Boolean = True, Optional delimiter As String = ";") As String Implements IUtils.writeErrorMessagesDelimited
        Return OnlineSzamla.Utils.writeErrorMessagesDelimited(unirequest, header, delimiter)
    End Function

    Public Function SetPropertyEx(parent As Object, [property] As String, value As Object, Optional create As Boolean = False) As Object Implements IUtils.SetPropertyEx
        Return OnlineSzamla.Utils.SetPropertyEx(parent, [property], value, create)
    End Function

    ''' <summary>
    ''' Like SetPropertyEx but typed to Date. The create flag is passed through to the library.
    ''' </summary>
    Public Function SetUTCProperty(parent As Object, [property] As String, value As Date, Optional create As Boolean = False) As Object Implements IUtils.SetUTCProperty
        Return OnlineSzamla.Utils.SetUTCProperty(parent, [property], value, create)
    End Function

    Public Function GetEnumName(EnumTypeName As String, Value As Object) As String Implements IUtils.GetEnumName
        Return OnlineSzamla.Utils.GetEnumName(EnumTypeName, Value)
    End Function

    Public Function GetEnumValue(EnumTypeName As String, Name As Object) As Object Implements IUtils.GetEnumValue
        Return OnlineSzamla.Utils.GetEnumValue(EnumTypeName, Name)
    End Function

    Public Function GetEnumNames(EnumTypeName As String) As String() Implements IUtils.GetEnumNames
        Return OnlineSzamla.Utils.GetEnumNames(EnumTypeName)
    End Function

    ''' <summary>
    ''' Every call returns a new ComStructure with the same two hard-coded InvoiceDigestType
    ''' records, in the order added. No request, settings or service is involved. Only customerName,
    ''' customerTaxNumber and currency are set, one record in HUF and one in EUR, and all other
    ''' fields keep their defaults.
    ''' </summary>
    Public Function ReturnDigests() As ComStructure Implements IUtils.ReturnDigests
        Dim dictInvoiceDigestType As New OnlineSzamla.InvoiceDigestType
        With dictInvoiceDigestType
            .customerName = "Teszt Elek"
            .customerTaxNumber = "Minta Bt"
            .currency = "HUF"
        End With

        Dim dictInvoiceDigestType2 = New OnlineSzamla.InvoiceDigestType
        With dictInvoiceDigestType2
            .customerName = "Próba Anna"
            .customerTaxNumber = "PELDAKFT"
            .currency = "EUR"
        End With

        Dim dictStruct = New ComStructure
        dictStruct.Add(dictInvoiceDigestType)
        dictStruct.Add(dictInvoiceDigestType2)
        Return dictStruct
    End Function

    ''' <summary>
    ''' Copies the library's error list into ErrorMessageItem objects and keeps their order. An
    ''' empty list gives an empty ComStructure. Example: a request whose list holds three
    ''' ErrorMessages yields a structure of three items, each with the seven fields copied one to
    ''' one.
    ''' </summary>
    Public Function ReturnErrorMessageList(unirequest As Object) As ComStructure Implements IUtils.ReturnErrorMessageList
        Dim Dst = New ComStructure

        Dim ems() As ErrorMessages

        ' ToArray fixes the count before the loop, so ems.Length bounds the index. With no
        ' messages the loop body never runs.
        ems = OnlineSzamla.Utils.writeErrorMessages(unirequest).ToArray
        For i = 0 To ems.Length - 1
            Dim errmsg As New ErrorMessageItem
            With ems(i)
                ' Only these seven fields reach the COM client. Any field added to ErrorMessages
                ' must also be copied here to be visible.
                errmsg.validationResultCode = .validationResultCode
                errmsg.funcCode = .funcCode
                errmsg.message = .message
                errmsg.errorCode = .errorCode
                errmsg.validationErrorCode = .validationErrorCode
                errmsg.validationResult = .validationResult
                errmsg.validationMessage = .validationMessage
            End With
            Dst.Add(errmsg)
        Next

        Return Dst
    End Function

    ''' <summary>
    ''' MessageBox.Show is modal, so this call blocks the COM client until the box is closed.
    ''' </summary>
    Public Sub About() Implements IUtils.About
        MessageBox.Show("OlszComm Onlineszámla COM wrapper")
    End Sub

    Public Sub FileViewer(file As String) Implements IUtils.FileViewer
        OnlineSzamla.UIUtils.FileViewer(file)
    End Sub

    Public Sub ShowViewer() Implements IUtils.ShowViewer
        OnlineSzamla.UIUtils.ShowViewer()
    End Sub

    Public Function XsdXmlSchemaValidate(xmlFile As String, xsdFile As String) As String Implements IUtils.XsdXmlSchemaValidate
        Return OnlineSzamla.Utils.XsdXmlSchemaValidate(xmlFile, xsdFile)
    End Function

    Public Function XsdXmlValidate(xmlFile As String, xsdFile As String) As String Implements IUtils.XsdXmlValidate
        Return OnlineSzamla.Utils.XsdXmlValidate(xmlFile, xsdFile)
    End Function

    Public ReadOnly Property XSDFilePath As String Implements IUtils.XSDFilePath
        Get
            Return OnlineSzamla.Utils.XSDFilePath
        End Get
    End Property

    Public Function FileSHA256(file As String) As String Implements IUtils.FileSHA256
        Return OnlineSzamla.Utils.FileSHA256(file)
    End Function
End Class
