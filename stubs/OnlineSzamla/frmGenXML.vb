' Stands in for the invoice-sending dialog of the unavailable OnlineSzamla invoice DLL. The Visual
' FoxPro data it would read needs a Windows OLE DB provider (VFPOLEDB), so it only says so.

Public Class frmGenXML
    Inherits Form

    ''' <summary>Folder of the invoice dictionary (foxpro_dict.xml).</summary>
    Public Property invoiceDefsPath As String

    Public Sub New(invoiceNumber As String, dataPath As String)
        Text = "NAV invoice XML"
        Width = 460 : Height = 180
        StartPosition = FormStartPosition.CenterScreen
        Dim close As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8),
            .Text = "Invoice: " & invoiceNumber & vbCrLf & "Data: " & dataPath & vbCrLf & vbCrLf &
                "The Visual FoxPro data cannot be read here: it needs the Windows VFP OLE DB provider."})
        Controls.Add(close)
        CancelButton = close
    End Sub
End Class
