' Imports a spreadsheet into a DataSet, shows it in a grid, and then assigns an employee as owner
' of either document types or office templates listed in it. get_exceldata picks a file, clears
' dsdaten and fills Tables(0) through FillDataTableFromText and oledbimport, which read .xls and
' .xlsx files via XLSLib. Each processing handler first validates every row and runs the database
' updates row by row only if no row failed. Results collect in Resulttext and in the HasError and
' HasErrors flags, which the per-row helpers set and the handlers fold together; a successful
' import resets them.
Imports System.Data.OleDb
Imports XLSLib
Imports System.Data.SqlClient
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' Holds the imported sheet; every reader uses Tables(0), and get_exceldata clears it before
    ''' each import.
    ''' </summary>
    Dim dsdaten As New DataSet
    ''' <summary>
    ''' Run-wide flag: once True, the processing handlers skip all updates. Only get_exceldata
    ''' resets it, after a successful import, so a later run on the same data reports failure again.
    ''' </summary>
    Dim HasErrors As Boolean = False
    ''' <summary>
    ''' Per-row flag set by the check and update helpers; the handlers copy it into HasErrors and
    ''' clear it after each row.
    ''' </summary>
    Dim HasError As Boolean = False
    Dim db As New DB
    ''' <summary>
    ''' Log of messages, one per line, shown in txtResultat when a run ends and cleared on import.
    ''' </summary>
    Dim Resulttext As String = ""
    Dim dbconn As New DB_Connection
    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ExcelImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Right(file, 3) of "list.xlsx" is "LSX", so the Select matches only .xls, and .xlsx files
    ''' reach oledbimport through the check below. Other extensions, such as the .csv and .txt the
    ''' dialog offers, load nothing and leave dsdaten empty. The caller reads dsdaten rather than a
    ''' return value.
    ''' </summary>
    Private Function FillDataTableFromText(ByVal file As String) As DataTable


        Dim typ As String
        typ = UCase(Microsoft.VisualBasic.Right(file, 3))


        Select Case typ
            Case "XLS"
                If oledbimport(file, "XLS") Then
                    ' Renamed so the grid's DataMember can refer to the table by this name.
                    dsdaten.Tables(0).TableName = "empfdatatable"
                End If
            Case "XLSX"
                If oledbimport(file, "XLSX") Then
                    dsdaten.Tables(0).TableName = "empfdatatable"
                End If

        End Select
        If UCase(Microsoft.VisualBasic.Right(file, 5)) = ".XLSX" Then
            If oledbimport(file, "XLSX") Then
                dsdaten.Tables(0).TableName = "empfdatatable"
            End If

        End If

    End Function
    ''' <summary>
    ''' Returns True once the sheet read by Get_Excel is in dsdaten, or False after showing the
    ''' exception message.
    ''' </summary>
    Private Function oledbimport(ByVal file As String, ByVal filetype As String) As Boolean
        Dim Exceldata As New DataTable
        Dim Con As OleDbConnection
        Dim Da As New System.Data.OleDb.OleDbDataAdapter
        Dim sExcelConnectionString As String
        Dim sExcelTable As String


        Select Case filetype
            Case "XLS"
                Try
                    ' On success the table is appended to dsdaten and the method returns. On an
                    ' exception the message is shown and False returned: the OleDb code below has no
                    ' connection string to fall back on.
                    Dim excelLib As New XLSLib.clsXLSLib
                    Exceldata = excelLib.Get_Excel(file, True)
                    dsdaten.Tables.Add(Exceldata)
                    Return True
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Return False
            Case "XLSX"
                Try
                    Dim excelLib As New XLSLib.clsXLSLib
                    Exceldata = excelLib.Get_Excel(file, True)
                    dsdaten.Tables.Add(Exceldata)
                    Return True
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Return False

        End Select

        Dim sConnectionError As String
        Try

            Try

                Con = New System.Data.OleDb.OleDbConnection
                Con.ConnectionString = sExcelConnectionString
                Con.Open()
            Catch ex As Exception
                sConnectionError = ex.Message
            End Try
            Da = New System.Data.OleDb.OleDbDataAdapter(sExcelTable, Con)
            Da.Fill(Exceldata)
            dsdaten.Tables.Add(Exceldata)

            Return True

        Catch ex As Exception
        Finally
            Da.Dispose()
            Con.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Shows frmExcelSheets modally for the file and returns the sheet it reports, or an empty
    ''' string if the dialog closes with anything but OK.
    ''' </summary>
    Private Function Get_Sheetname(ByVal excelfile As String) As String

        Dim fsheets As New frmExcelSheets
        fsheets.ExcelFile = excelfile
        fsheets.ShowDialog()
        If fsheets.DialogResult = Windows.Forms.DialogResult.OK Then

            Return fsheets.ExcelSheet
        Else
            Return ""
        End If

    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub VerarbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Logs a line and sets the per-row HasError when Get_DokumentTYP returns False; it never
    ''' clears the flag, so the handler resets it after each row.
    ''' </summary>
    Public Sub check_doktyp(ByVal doktypnr As Integer)
        If db.Get_DokumentTYP(doktypnr) = False Then
            Resulttext = Resulttext & vbCrLf & "Dokumenttyp Nr: " & doktypnr.ToString & " nicht vorhanden"
            HasError = True
        End If
    End Sub
    ''' <summary>
    ''' A row whose first or second cell is blank or not a number fails the whole run: it can't be
    ''' converted to Integer for the other checks.
    ''' </summary>
    Public Function Check_Nummern(ByVal ro As DataRow) As Boolean
        If IsNumeric(ro(0)) And IsNumeric(ro(1)) Then Return True
        ' IndexOf is zero-based, so the row at index 0 is reported as Zeile 1.
        Resulttext = Resulttext & vbCrLf & "Zeile " & (dsdaten.Tables(0).Rows.IndexOf(ro) + 1).ToString & " ohne gültige Nummer"
        ' Sets the run flag directly because the handler skips this row before the step that folds
        ' HasError into HasErrors.
        HasErrors = True
        Return False
    End Function
    ''' <summary>
    ''' Same pattern as check_doktyp, using Get_Mitarbeiter for the employee number.
    ''' </summary>
    Public Sub Check_Ma(ByVal Manr As Integer)
        If db.Get_Mitarbeiter(Manr) = False Then
            Resulttext = Resulttext & vbCrLf & "Mitarbeiter Nr: " & Manr.ToString & " nicht vorhanden order inaktiv"
            HasError = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the new owner and logs a line either way; a False result marks the row as failed, but
    ''' the handler keeps going and later rows are still updated.
    ''' </summary>
    Public Sub update_doktyp_ma(ByVal doktypnr As Integer, ByVal manr As Integer)
        If db.Update_Doktype(doktypnr, manr) = False Then
            Resulttext = Resulttext & vbCrLf & "Update Dokumenttyp Nr: " & doktypnr.ToString & " fehlerhaft"
            HasError = True
        Else
            Resulttext = Resulttext & vbCrLf & "Update Dokumenttyp Nr: " & doktypnr.ToString & " durchgeführt"
        End If
    End Sub
    Public Sub check_office_vorlage(ByVal ovnr As Integer)
        If db.Get_ov(ovnr) = False Then
            Resulttext = Resulttext & vbCrLf & "Office-Vorlage Nr: " & ovnr.ToString & " nicht vorhanden"
            HasError = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as update_doktyp_ma, using Update_Officevorlage for office templates.
    ''' </summary>
    Public Sub Update_Office_Vorlage(ByVal ovnr As Integer, ByVal manr As Integer)
        If db.Update_Officevorlage(ovnr, manr) = False Then
            Resulttext = Resulttext & vbCrLf & "Update Office-Vorlage Nr: " & ovnr.ToString & " fehlerhaft"
            HasError = True
        Else
            Resulttext = Resulttext & vbCrLf & "Update Office-Vorlage Nr: " & ovnr.ToString & " durchgeführt"
        End If
    End Sub

    Private Sub ExcelImportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelImportToolStripMenuItem1.Click
        get_exceldata()
        OfficeVoralgeOwnerToolStripMenuItem.Enabled = False
        ' Processing is enabled only when the grid shows at least one row; this import disables
        ' the office-template menu, and the other import handler disables the document-type menu.
        VerarbeitenToolStripMenuItem1.Enabled = C1Daten.Splits(0).Rows.Count > 0

    End Sub
    Public Sub get_exceldata()
        OpenFileDialog1.Filter = "Excel-Dateien (*.xlsx)|*.xlsx|Excel-Dateien (*.xls)|*.xls|CSV-Dateien (*.csv)|*.csv|Text-Dateien (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If
        ' Clearing first makes Tables(0) the newly imported sheet, not a leftover from an earlier
        ' import. A cancelled dialog keeps the earlier import.
        dsdaten.Tables.Clear()
        FillDataTableFromText(OpenFileDialog1.FileName)
        ' If the import loaded nothing, Tables(0) throws here; the grid stays unbound and the
        ' flags and log keep their previous values.
        Try

            C1Daten.DataSource = Nothing
            C1Daten.DataSource = dsdaten.Tables(0)
            C1Daten.DataMember = dsdaten.Tables(0).TableName
            HasErrors = False
            HasError = False
            txtResultat.Text = ""
            Resulttext = ""
        Catch

        End Try
    End Sub
    Private Sub VerarbeitenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerarbeitenToolStripMenuItem1.Click
        ' Phase one validates every row before any write, so one bad row blocks all updates; rows
        ' failing Check_Nummern skip the lookups.
        For Each ro As DataRow In dsdaten.Tables(0).Rows
            ' The first column holds the item number and the second the employee number.
            If Not Check_Nummern(ro) Then Continue For
            check_doktyp(ro(0))
            Check_Ma(ro(1))
            ' Folds the row's result into the run flag and clears it for the next row.
            If HasError = True Then
                HasErrors = True
                HasError = False
            End If
        Next
        If HasErrors = True Then
            Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung aufgrund von Fehlern nicht durchgeführt."
            txtResultat.Text = Resulttext
        Else
            ' Runs only when validation found nothing; a failed update sets HasErrors, but earlier
            ' updates are already written and later rows still run, so the failure message can
            ' follow a partly applied run.
            For Each ro As DataRow In dsdaten.Tables(0).Rows
                update_doktyp_ma(ro(0), ro(1))
                If HasError = True Then
                    HasErrors = True
                    HasError = False
                End If
            Next
            If HasErrors = True Then
                Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung aufgrund von Fehlern nicht durchgeführt."
                txtResultat.Text = Resulttext
            Else
                Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung durchgeführt."
                txtResultat.Text = Resulttext
            End If
        End If

    End Sub

    Private Sub ExcelImportToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelImportToolStripMenuItem.Click
        get_exceldata()
        DokumenttypOwnerToolStripMenuItem.Enabled = False
        VerarbeitenToolStripMenuItem2.Enabled = C1Daten.Splits(0).Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Same two-phase flow as the document-type handler, with office templates checked and updated
    ''' instead.
    ''' </summary>
    Private Sub VerarbeitenToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerarbeitenToolStripMenuItem2.Click
        For Each ro As DataRow In dsdaten.Tables(0).Rows
            If Not Check_Nummern(ro) Then Continue For
            check_office_vorlage(ro(0))
            Check_Ma(ro(1))
            If HasError = True Then
                HasErrors = True
                HasError = False
            End If
        Next
        If HasErrors = True Then
            Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung aufgrund von Fehlern nicht durchgeführt."
            txtResultat.Text = Resulttext
        Else
            For Each ro As DataRow In dsdaten.Tables(0).Rows
                Update_Office_Vorlage(ro(0), ro(1))
                If HasError = True Then
                    HasErrors = True
                    HasError = False
                End If
            Next
            If HasErrors = True Then
                Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung aufgrund von Fehlern nicht durchgeführt."
                txtResultat.Text = Resulttext
            Else
                Resulttext = Resulttext & vbCrLf & vbCrLf & "Verarbeitung durchgeführt."
                txtResultat.Text = Resulttext
            End If
        End If
    End Sub

End Class
