' Declares the COM interface that Utils implements. Its Guid must stay equal to Utils.InterfaceId.
' It groups write-only login data, read-only status flags, initialisation and settings calls, and
' XML viewing, formatting and XSD validation. It also covers name-based property access on any
' object passed as parent, enum lookup by type name, and error output as a list, an array,
' delimited text or a ComStructure.
Imports OnlineSzamla
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.Guid("541ae831-4577-4ffd-a76f-77f52b6b5a61")> _
Public Interface IUtils
    ''' <summary>
    ''' These five are write-only, so a COM client can set these values but can never read them back
    ''' through this interface.
    ''' </summary>
    WriteOnly Property login As String
    WriteOnly Property taxNumber As String
    WriteOnly Property password As String
    WriteOnly Property signKey As String
    WriteOnly Property decKey As String
    ReadOnly Property History As String
    ReadOnly Property tesztUsed As Boolean
    ReadOnly Property isDemoDLL As Boolean
    Sub InitParams()
    Sub InitparamsFrom(SettingsFile As String)
    Sub InitparamsEmpty(mode As Boolean)
    Sub InitUser()

    Sub XMLStringViewer(XMLString As String)
    Sub Settings()
    Sub SettingsFrom(SettingsFile As String)
    Function SetSettingsProperty(ByVal [property] As String, ByVal value As Object) As Object
    Function GetSettingsProperty(ByVal [property] As String) As Object
    Function PrettyXML(XMLString As String) As String
    ''' <summary>
    ''' The same error data in three shapes: a List, an array, or delimited text with an optional
    ''' header and a chosen separator.
    ''' </summary>
    Function writeErrorMessages(unirequest As Object) As List(Of ErrorMessages)
    Function writeErrorMessagesArray(unirequest As Object) As ErrorMessages()
    Function writeErrorMessagesDelimited(unirequest As Object, Optional header As Boolean = True, Optional delimiter As String = ";") As String
    Function GetPropertyEx(Parent As Object, [Property] As String) As Object

    Function SetPropertyEx(parent As Object, [property] As String, value As Object, Optional create As Boolean = False) As Object
    Function SetUTCProperty(parent As Object, [property] As String, value As Date, Optional create As Boolean = False) As Object
    ''' <summary>
    ''' Enum types are named by a string, so a wrong type name is only caught at run time.
    ''' </summary>
    Function GetEnumName(EnumTypeName As String, Value As Object) As String
    Function GetEnumValue(EnumTypeName As String, Name As Object) As Object
    Function GetEnumNames(EnumTypeName As String) As String()
    Function ReturnDigests() As ComStructure
    Function ReturnErrorMessageList(unirequest As Object) As ComStructure
    Sub About()
    Sub FileViewer(file As String)
    Sub ShowViewer()
    Function XsdXmlSchemaValidate(xmlFile As String, xsdFile As String) As String
    Function XsdXmlValidate(xmlFile As String, xsdFile As String) As String
    ReadOnly Property XSDFilePath As String
    Function FileSHA256(file As String) As String

End Interface
