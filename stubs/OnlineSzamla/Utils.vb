' Stands in for the settings, reflection, error-list, hash and schema-check helpers of the
' unavailable OnlineSzamla invoice DLL.

''' <summary>The settings of OnlineSzamla.config (root element Settings).</summary>
Public Class Settings
    Public Property url As String
    Public Property teszt As Boolean
    Public Property login As String
    Public Property password As String
    Public Property taxNumber As String
    Public Property signKey As String
    Public Property decKey As String

    Public Function Copy() As Settings
        Return CType(MemberwiseClone(), Settings)
    End Function
End Class

''' <summary>One line of an error answer: the result and, when there is one, a technical validation message.</summary>
Public Class ErrorMessages
    Public Property funcCode As String
    Public Property errorCode As String
    Public Property message As String
    Public Property validationResultCode As String
    Public Property validationErrorCode As String
    Public Property validationMessage As String
    Public Property validationResult As String
End Class

Public Class Utils
    Public Shared login, password, taxNumber, signKey, decKey As String
    Friend Shared current As New Settings
    Private Const flags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase

    Public Shared ReadOnly Property History As String
        Get
            Return "OnlineSzamla replacement (demo build)" & vbCrLf &
                "1.0  NAV Online Számla 3.0 requests, settings file, reflection and error-list helpers, reduced invoice schema."
        End Get
    End Property

    Public Shared ReadOnly Property tesztUsed As Boolean
        Get
            Return current.teszt
        End Get
    End Property

    Public Shared Function isDemoDLL() As Boolean
        Return True
    End Function

    Friend Shared ReadOnly Property DefaultFile As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OnlineSzamla.config")
        End Get
    End Property

    Public Shared Sub Initparams()
        Initparams(DefaultFile)
    End Sub

    Public Shared Sub Initparams(file As String)
        Using r = IO.File.OpenRead(file)
            current = CType(New Serialization.XmlSerializer(GetType(Settings)).Deserialize(r), Settings)
        End Using
    End Sub

    Public Shared Sub Initparams(mode As Boolean)
        current = New Settings With {.teszt = mode}
    End Sub

    ''' <summary>Writes the settings in force to a file (the settings dialog's OK; an empty name means OnlineSzamla.config beside the program).</summary>
    Public Shared Sub SaveSettings(file As String)
        Using w = IO.File.Create(If(String.IsNullOrEmpty(file), DefaultFile, file))
            Call New Serialization.XmlSerializer(GetType(Settings)).Serialize(w, current)
        End Using
    End Sub

    Public Shared Sub initUSer()
        login = current.login : password = current.password : taxNumber = current.taxNumber
        signKey = current.signKey : decKey = current.decKey
    End Sub

    Public Shared Function GetSettingsProperty(name As String) As Object
        Return GetPropertyEx(current, name)
    End Function

    Public Shared Function SetSettingsProperty(name As String, value As Object) As Object
        Return SetPropertyEx(current, name, value)
    End Function

    Private Shared Function MemberType(m As MemberInfo) As Type
        Return If(TypeOf m Is PropertyInfo, CType(m, PropertyInfo).PropertyType, CType(m, FieldInfo).FieldType)
    End Function

    Private Shared Function Member(obj As Object, name As String) As MemberInfo
        Return If(CType(obj.GetType.GetProperty(name, flags), MemberInfo), obj.GetType.GetField(name, flags))
    End Function

    Private Shared Function GetMember(obj As Object, m As MemberInfo) As Object
        Return If(TypeOf m Is PropertyInfo, CType(m, PropertyInfo).GetValue(obj, Nothing), CType(m, FieldInfo).GetValue(obj))
    End Function

    Private Shared Sub SetMember(obj As Object, m As MemberInfo, value As Object)
        If TypeOf m Is PropertyInfo Then CType(m, PropertyInfo).SetValue(obj, value, Nothing) Else CType(m, FieldInfo).SetValue(obj, value)
    End Sub

    ''' <summary>Reads a dotted property path such as "a.b.c"; Nothing when a link on the way is Nothing.</summary>
    Public Shared Function GetPropertyEx(obj As Object, path As String) As Object
        For Each name In path.Split("."c)
            If obj Is Nothing Then Return Nothing
            obj = GetMember(obj, Member(obj, name))
        Next
        Return obj
    End Function

    ''' <summary>Sets a dotted property path, converting the value to the property's type (enums by name or number).
    ''' With create, missing intermediate objects are made; without it the call stops at a Nothing link.</summary>
    Public Shared Function SetPropertyEx(obj As Object, path As String, value As Object, Optional create As Boolean = False) As Object
        Dim names = path.Split("."c)
        For i = 0 To names.Length - 2
            Dim m = Member(obj, names(i))
            Dim child = GetMember(obj, m)
            If child Is Nothing Then
                If Not create Then Return Nothing
                child = Activator.CreateInstance(MemberType(m))
                SetMember(obj, m, child)
            End If
            obj = child
        Next
        Dim last = Member(obj, names(names.Length - 1))
        Dim t = MemberType(last)
        t = If(Nullable.GetUnderlyingType(t), t)
        If value IsNot Nothing AndAlso Not t.IsInstanceOfType(value) Then
            If t.IsEnum Then
                value = If(TypeOf value Is String, [Enum].Parse(t, value, True), [Enum].ToObject(t, value))
            Else
                value = Convert.ChangeType(value, t, Globalization.CultureInfo.InvariantCulture)
            End If
        End If
        SetMember(obj, last, value)
        Return value
    End Function

    Public Shared Function SetUTCProperty(obj As Object, path As String, value As Date, Optional create As Boolean = False) As Object
        Return SetPropertyEx(obj, path, value.ToUniversalTime(), create)
    End Function

    Private Shared Function EnumType(name As String) As Type
        Return GetType(Utils).Assembly.GetType(name, True, True)
    End Function

    Public Shared Function GetEnumName(typeName As String, value As Object) As String
        Dim t = EnumType(typeName)
        Return [Enum].GetName(t, If(TypeOf value Is String, [Enum].Parse(t, value, True), [Enum].ToObject(t, value)))
    End Function

    Public Shared Function GetEnumValue(typeName As String, name As Object) As Object
        Return [Enum].Parse(EnumType(typeName), CStr(name), True)
    End Function

    Public Shared Function GetEnumNames(typeName As String) As String()
        Return [Enum].GetNames(EnumType(typeName))
    End Function

    Private Shared Function Child(e As XElement, name As String) As String
        Return e.Elements.Where(Function(x) x.Name.LocalName = name).Select(Function(x) x.Value).FirstOrDefault
    End Function

    ''' <summary>Lists the error answer kept in obj.errorresponse: one item per technical validation message, or one for the result alone.</summary>
    Public Shared Function writeErrorMessages(obj As Object) As List(Of ErrorMessages)
        Dim list As New List(Of ErrorMessages)
        Dim xml As String = CallByName(obj, "errorresponse", CallType.Get)
        If String.IsNullOrEmpty(xml) Then Return list
        Dim doc = XDocument.Parse(xml)
        Dim result = If(doc.Descendants.FirstOrDefault(Function(x) x.Name.LocalName = "result"), doc.Root)
        Dim msgs = doc.Descendants.Where(Function(x) x.Name.LocalName = "technicalValidationMessages").ToList
        If msgs.Count = 0 Then msgs.Add(Nothing)
        For Each m In msgs
            Dim em As New ErrorMessages With {.funcCode = Child(result, "funcCode"), .errorCode = Child(result, "errorCode"), .message = Child(result, "message")}
            If m IsNot Nothing Then
                em.validationResultCode = Child(m, "validationResultCode")
                em.validationErrorCode = Child(m, "validationErrorCode")
                em.validationMessage = Child(m, "message")
                em.validationResult = em.validationResultCode & " " & em.validationErrorCode & ": " & em.validationMessage
            End If
            list.Add(em)
        Next
        Return list
    End Function

    Public Shared Function writeErrorMessagesArray(obj As Object) As ErrorMessages()
        Return writeErrorMessages(obj).ToArray
    End Function

    Public Shared Function writeErrorMessagesDelimited(obj As Object, Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Return SzlaRequestBase.Delimited(writeErrorMessages(obj), GetType(ErrorMessages), header, delimiter)
    End Function

    ''' <summary>Indented XML; text that is not XML comes back unchanged.</summary>
    Public Shared Function PrettyXML(xml As String) As String
        Try
            Dim doc = XDocument.Parse(xml)
            Return If(doc.Declaration Is Nothing, "", doc.Declaration.ToString & vbCrLf) & doc.ToString
        Catch ex As XmlException
            Return xml
        End Try
    End Function

    Public Shared Function FileSHA256(file As String) As String
        Using sha = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(IO.File.ReadAllBytes(file))).Replace("-", "")
        End Using
    End Function

    ''' <summary>The reduced invoice schema shipped beside this DLL (CodeBase: its own folder even when shadow-copied).</summary>
    Public Shared ReadOnly Property XSDFilePath As String
        Get
            Return Path.Combine(Path.GetDirectoryName(New Uri(GetType(Utils).Assembly.CodeBase).LocalPath), "invoiceData.xsd")
        End Get
    End Property

    Private Shared Function Finding(sender As Object, e As ValidationEventArgs) As String
        Dim li = TryCast(sender, IXmlLineInfo)
        Dim line = If(li IsNot Nothing AndAlso li.HasLineInfo, li.LineNumber, e.Exception.LineNumber)
        Dim pos = If(li IsNot Nothing AndAlso li.HasLineInfo, li.LinePosition, e.Exception.LinePosition)
        Return String.Format("{0} line {1}, position {2}: {3}", e.Severity, line, pos, e.Message) & vbCrLf
    End Function

    Private Shared Function Report(findings As StringBuilder, xmlFile As String) As String
        Return If(findings.Length = 0, xmlFile & " is valid against the schema.", findings.ToString)
    End Function

    ''' <summary>Checks the file with a validating XmlReader; every finding with its line, or that the file is valid.</summary>
    Public Shared Function XsdXmlSchemaValidate(xmlFile As String, xsdFile As String) As String
        Dim sb As New StringBuilder
        Try
            Dim s As New XmlReaderSettings With {.ValidationType = ValidationType.Schema}
            s.Schemas.Add(Nothing, xsdFile)
            AddHandler s.ValidationEventHandler, Sub(o, e) sb.Append(Finding(o, e))
            Using r = XmlReader.Create(xmlFile, s)
                While r.Read() : End While
            End Using
        Catch ex As Exception
            sb.Append(ex.Message).Append(vbCrLf)
        End Try
        Return Report(sb, xmlFile)
    End Function

    ''' <summary>Checks the file loaded as an XDocument against the schema; findings as text, or that the file is valid.</summary>
    Public Shared Function XsdXmlValidate(xmlFile As String, xsdFile As String) As String
        Dim sb As New StringBuilder
        Try
            Dim schemas As New XmlSchemaSet
            schemas.Add(Nothing, xsdFile)
            XDocument.Load(xmlFile, LoadOptions.SetLineInfo).Validate(schemas, Sub(o, e) sb.Append(Finding(o, e)))
        Catch ex As Exception
            sb.Append(ex.Message).Append(vbCrLf)
        End Try
        Return Report(sb, xmlFile)
    End Function
End Class
