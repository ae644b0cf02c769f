' Stands in for the dialogs of the unavailable OnlineSzamla invoice DLL: the settings editor and
' the XML viewer.

Public Class UIUtils
    ''' <summary>Edits the settings in force; OK keeps them and saves them to the file, Cancel changes nothing.</summary>
    Public Shared Sub Settings(file As String)
        Dim edited = Utils.current.Copy()
        Using f As New Form With {.Text = "Settings", .Width = 480, .Height = 360, .StartPosition = FormStartPosition.CenterScreen}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            buttons.Controls.AddRange({cancel, ok})
            f.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = edited})
            f.Controls.Add(buttons)
            f.AcceptButton = ok : f.CancelButton = cancel
            If f.ShowDialog() <> DialogResult.OK Then Return
        End Using
        Utils.current = edited
        Utils.SaveSettings(file)
    End Sub

    ''' <summary>Shows XML text, indented, in the viewer.</summary>
    Public Shared Sub XMLStringViewer(xml As String)
        View("XML", xml)
    End Sub

    Public Shared Sub FileViewer(file As String)
        View(file, IO.File.ReadAllText(file))
    End Sub

    ''' <summary>Shows the invoice schema shipped beside the DLL.</summary>
    Public Shared Sub ShowViewer()
        FileViewer(Utils.XSDFilePath)
    End Sub

    Private Shared Sub View(title As String, text As String)
        Using f As New Form With {.Text = title, .Width = 800, .Height = 600, .StartPosition = FormStartPosition.CenterScreen}
            f.Controls.Add(New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .WordWrap = False,
                .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9), .Text = Utils.PrettyXML(text)})
            f.ShowDialog()
        End Using
    End Sub
End Class
