' Stands in for the invoice XML builder of the unavailable OnlineSzamla invoice DLL: it makes a NAV
' 3.0 invoice from the three tables of OlszComm's VFPInterface through a column dictionary.

''' <summary>
''' The dictionary (e.g. foxpro_dict.xml) lists, in document order, entry elements (path of a NAV
''' element under InvoiceData, with column of the header row, or a constant value; "{row}" in a value
''' is the row number), repeat elements (table, path: one path element per row of that table, with
''' entries relative to it) and a reference element whose entries are only written for MODIFY and STORNO.
''' Paths use "base:" for elements of the base namespace. Missing or null columns leave the element out.
''' </summary>
Public Class InvoiceData
    Const DataNs = "http://schemas.nav.gov.hu/OSA/3.0/data", BaseNs = "http://schemas.nav.gov.hu/OSA/3.0/base"
    Private dict As XElement

    Public Sub LoadInvoiceDictionary(file As String)
        dict = XElement.Load(file)
    End Sub

    ''' <summary>Builds the invoice XML from table 0 (header), 1 (lines) and 2 (VAT summary).</summary>
    Public Function CreateInvoiceXML(ds As DataSet, operation As ManageInvoiceOperationType) As String
        Dim root As New XElement(XName.Get("InvoiceData", DataNs), New XAttribute(XNamespace.Xmlns + "base", BaseNs))
        Fill(root, dict, ds.Tables(0).Rows(0), 0, ds, operation)
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & root.ToString
    End Function

    Private Sub Fill(target As XElement, defs As XElement, row As DataRow, index As Integer, ds As DataSet, op As ManageInvoiceOperationType)
        For Each d In defs.Elements
            Select Case d.Name.LocalName
                Case "entry"
                    Dim v = Value(d, row, index)
                    If v IsNot Nothing Then Node(target, d.@path, False).Value = v
                Case "reference"
                    If op <> ManageInvoiceOperationType.CREATE Then Fill(target, d, row, index, ds, op)
                Case "repeat"
                    Dim rows = ds.Tables(CInt(d.@table)).Rows
                    For i = 0 To rows.Count - 1
                        Fill(Node(target, d.@path, True), d, rows(i), i, ds, op)
                    Next
            End Select
        Next
    End Sub

    ''' <summary>Walks the path, reusing an element only while it is its parent's last child; newLast always adds the last one.</summary>
    Private Shared Function Node(target As XElement, path As String, newLast As Boolean) As XElement
        Dim parts = path.Split("/"c)
        For i = 0 To parts.Length - 1
            Dim name = If(parts(i).StartsWith("base:"), XName.Get(parts(i).Substring(5), BaseNs), XName.Get(parts(i), DataNs))
            Dim last = target.Elements.LastOrDefault
            If last Is Nothing OrElse last.Name <> name OrElse (newLast AndAlso i = parts.Length - 1) Then
                last = New XElement(name)
                target.Add(last)
            End If
            target = last
        Next
        Return target
    End Function

    Private Shared Function Value(d As XElement, row As DataRow, index As Integer) As String
        If d.@value IsNot Nothing Then Return d.@value.Replace("{row}", CStr(index + 1))
        If Not row.Table.Columns.Contains(d.@column) OrElse IsDBNull(row(d.@column)) Then Return Nothing
        Dim v = row(d.@column)
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd")
        If TypeOf v Is Boolean Then Return If(v, "true", "false")
        If TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(Nothing, Globalization.CultureInfo.InvariantCulture)
        Return CStr(v).Trim
    End Function
End Class
