''' <summary>
''' The jobs of Form1, run through its own handlers. The Verarbeiten tests need the database of
''' src/App.config with src/schema.sql loaded; each test fills it anew.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Reads a private instance field of Form1 by name through reflection; a name that matches no
    ''' such field makes GetField return Nothing, so GetValue throws a NullReferenceException.
    ''' </summary>
    Private Shared Function Feld(ByVal form As Form1, ByVal name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>
    ''' Finds the method by name, whether public or not, and calls it on form with args; an
    ''' exception inside the handler reaches the test wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub Aufrufen(ByVal form As Form1, ByVal name As String, ByVal ParamArray args() As Object)
        GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(form, args)
    End Sub

    ''' <summary>
    ''' Searches the form's controls and all their children for txtResultat and returns the text of
    ''' the first match.
    ''' </summary>
    Private Shared Function Resultat(ByVal form As Form1) As String
        Return form.Controls.Find("txtResultat", True)(0).Text
    End Function

    ''' <summary>Employees 10 and 20 active, 30 inactive; items 1 and 2 of both kinds without owner.</summary>
    Private Shared Sub DatenbankFuellen()
        ' All deletes and inserts go out as one batch in one command, so each test starts from the
        ' same rows whatever earlier tests left behind.
        Using conn = New DB_Connection().Get_Connection(), cmd = conn.CreateCommand()
            cmd.CommandText = "DELETE FROM Dokumenttyp; DELETE FROM Officevorlage; DELETE FROM Mitarbeiter;" &
                " INSERT INTO Mitarbeiter (Mitarbeiternr, Aktiv) VALUES (10, 1), (20, 1), (30, 0);" &
                " INSERT INTO Dokumenttyp (Dokumenttypnr) VALUES (1), (2);" &
                " INSERT INTO Officevorlage (Officevorlagenr) VALUES (1), (2)"
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Gives each row as its first column, a colon and its Owner, ordered by the first column and
    ''' joined by commas. Two rows with owners 10 and 20 give "1:10,2:20", and an Owner of DBNull
    ''' gives empty text, as in "1:,2:".
    ''' </summary>
    Private Shared Function Owners(ByVal tabelle As String) As String
        Dim liste As New List(Of String)
        Using conn = New DB_Connection().Get_Connection(), cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT * FROM " & tabelle & " ORDER BY 1"
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    liste.Add(reader(0) & ":" & reader("Owner").ToString())
                End While
            End Using
        End Using
        Return String.Join(",", liste)
    End Function

    ''' <summary>
    ''' Makes a form that is never shown. A datei goes through Form1's own text import, while rows
    ''' go into a new table empfdatatable in the form's dsdaten; its two columns have no type given,
    ''' so they hold strings, except that DBNull.Value stays DBNull.
    ''' </summary>
    Private Shared Function Importiert(ByVal datei As String, ByVal ParamArray zeilen()() As Object) As Form1
        Dim form As New Form1
        Dim dsdaten As DataSet = Feld(form, "dsdaten")
        If datei IsNot Nothing Then Aufrufen(form, "FillDataTableFromText", datei)
        If zeilen.Length > 0 Then
            Dim table = dsdaten.Tables.Add("empfdatatable")
            table.Columns.Add("Nr")
            table.Columns.Add("Mitarbeiternr")
            For Each zeile In zeilen
                table.Rows.Add(zeile(0), zeile(1))
            Next
        End If
        Return form
    End Function

    ''' <summary>Clicks Dokumenttyp-Owner > Excel-Import; the file dialog is given datei, or cancelled for Nothing.</summary>
    Private Shared Sub Importieren(ByVal form As Form1, ByVal datei As String)
        ' The timer is started before the click so that its ticks, every 50 ms, can run while a
        ' modal dialog opened by the click holds the call to Aufrufen.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Until a form other than form is open, the tick returns and
                                   ' the next one tries again; once one is found the timer stops,
                                   ' so each call handles a single dialog.
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot form)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   ' With Nothing, the file name of _OpenFileDialog1 is left as it
                                   ' is; closing the dialog without setting a DialogResult leaves
                                   ' it at Cancel.
                                   If datei IsNot Nothing Then Feld(form, "_OpenFileDialog1").FileName = datei
                                   dialog.Close()
                               End Sub
        timer.Start()
        Aufrufen(form, "ExcelImportToolStripMenuItem1_Click", form, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Start_zeigt_Menue_Grid_und_Resultat_und_Schliessen_schliesst()
        Dim form As New Form1
        form.Show()
        Dim menu = CType(form.Controls.Find("MenuStrip1", True)(0), MenuStrip)
        Assert.Equal("Dokumenttyp - Wechsel Owner", form.Text)
        Assert.Equal({"Schliessen", "Dokumenttyp-Owner", "Office-Voralge-Owner"}, menu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.IsType(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(form.Controls.Find("C1Daten", True)(0))
        Assert.Single(form.Controls.Find("txtResultat", True))
        menu.Items(0).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub Excel_Import_liest_xlsx_und_xls_aber_keine_csv()
        For Each datei In {"owner.xlsx", "owner.xls"}
            Dim table As DataTable = Feld(Importiert(datei), "dsdaten").Tables(0)
            Assert.Equal("empfdatatable", table.TableName)
            Assert.Equal({"1", "10", "2", "20"}, table.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray).Select(Function(v) v.ToString()))
        Next
        Assert.Empty(Feld(Importiert("owner.csv"), "dsdaten").Tables)
    End Sub

    <Fact>
    Public Sub Excel_Import_einer_unlesbaren_Datei_wirft_ihre_Meldung()
        Dim datei = IO.Path.GetTempFileName()
        IO.File.WriteAllText(datei, "kein Excel")
        Assert.NotEmpty(Assert.ThrowsAny(Of Exception)(Function() New XLSLib.clsXLSLib().Get_Excel(datei, True)).Message)
    End Sub

    ''' <summary>
    ''' The second, cancelled import leaves the table of the first in place, and Verarbeiten then
    ''' writes that table; after a csv import the Verarbeiten item stays disabled.
    ''' </summary>
    <Fact>
    Public Sub Dokumenttyp_Verarbeiten_setzt_die_Owner()
        DatenbankFuellen()
        Dim form As New Form1
        Importieren(form, "owner.xlsx")
        Importieren(form, Nothing)
        Aufrufen(form, "VerarbeitenToolStripMenuItem1_Click", form, EventArgs.Empty)
        Assert.EndsWith("Update Dokumenttyp Nr: 2 durchgeführt" & vbCrLf & vbCrLf & "Verarbeitung durchgeführt.", Resultat(form))
        Assert.Equal("1:10,2:20", Owners("Dokumenttyp"))
        Importieren(form, "owner.csv")
        Assert.False(Feld(form, "_VerarbeitenToolStripMenuItem1").Enabled)
    End Sub

    ''' <summary>
    ''' Each bad row is reported in row order, counted from 1. Because any error stops the run,
    ''' neither item 1 nor item 2 gets an owner.
    ''' </summary>
    <Fact>
    Public Sub Dokumenttyp_Verarbeiten_mit_Fehlern_aendert_nichts()
        DatenbankFuellen()
        Dim form = Importiert(Nothing, {99, 10}, {1, 30}, {2, DBNull.Value})
        Aufrufen(form, "VerarbeitenToolStripMenuItem1_Click", form, EventArgs.Empty)
        Assert.Equal(vbCrLf & "Dokumenttyp Nr: 99 nicht vorhanden" & vbCrLf & "Mitarbeiter Nr: 30 nicht vorhanden order inaktiv" &
                     vbCrLf & "Zeile 3 ohne gültige Nummer" & vbCrLf & vbCrLf & "Verarbeitung aufgrund von Fehlern nicht durchgeführt.", Resultat(form))
        Assert.Equal("1:,2:", Owners("Dokumenttyp"))
    End Sub

    <Fact>
    Public Sub Office_Vorlage_Verarbeiten_prueft_und_setzt_die_Owner()
        DatenbankFuellen()
        Dim form = Importiert(Nothing, {99, 10}, {1, DBNull.Value})
        Aufrufen(form, "VerarbeitenToolStripMenuItem2_Click", form, EventArgs.Empty)
        Assert.Contains("Office-Vorlage Nr: 99 nicht vorhanden" & vbCrLf & "Zeile 2 ohne gültige Nummer", Resultat(form))
        Assert.Equal("1:,2:", Owners("Officevorlage"))
        form = Importiert("owner.xls")
        Aufrufen(form, "VerarbeitenToolStripMenuItem2_Click", form, EventArgs.Empty)
        Assert.EndsWith("Update Office-Vorlage Nr: 2 durchgeführt" & vbCrLf & vbCrLf & "Verarbeitung durchgeführt.", Resultat(form))
        Assert.Equal("1:10,2:20", Owners("Officevorlage"))
    End Sub
End Class
