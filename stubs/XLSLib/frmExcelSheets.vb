' Part of the XLSLib replacement: a dialog that lists the sheets of ExcelFile and returns the chosen
' one in ExcelSheet.
Public Class frmExcelSheets
    Inherits Form

    Public Property ExcelFile As String
    Public Property ExcelSheet As String
    Private ReadOnly lstSheets As New ListBox With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Tabellenblatt"
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim btnCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange(New Control() {lstSheets, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Using stream As IO.Stream = IO.File.OpenRead(ExcelFile), reader = ExcelReaderFactory.CreateReader(stream)
            Do
                lstSheets.Items.Add(reader.Name)
            Loop While reader.NextResult()
        End Using
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ExcelSheet = CStr(lstSheets.SelectedItem)
        MyBase.OnFormClosing(e)
    End Sub
End Class
