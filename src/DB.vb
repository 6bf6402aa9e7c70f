''' <summary>
''' Data access of both workflows: whether a document type, office template or active employee exists,
''' and the change of an item's owner.
''' </summary>
Public Class DB
    Dim dbconn As New DB_Connection

    Public Function Get_DokumentTYP(ByVal doktypnr As Integer) As Boolean
        Return Ausfuehren("SELECT COUNT(*) FROM Dokumenttyp WHERE Dokumenttypnr = @p0", doktypnr) > 0
    End Function

    Public Function Get_ov(ByVal ovnr As Integer) As Boolean
        Return Ausfuehren("SELECT COUNT(*) FROM Officevorlage WHERE Officevorlagenr = @p0", ovnr) > 0
    End Function

    ''' <summary>True only when the employee exists and is active.</summary>
    Public Function Get_Mitarbeiter(ByVal manr As Integer) As Boolean
        Return Ausfuehren("SELECT COUNT(*) FROM Mitarbeiter WHERE Mitarbeiternr = @p0 AND Aktiv = 1", manr) > 0
    End Function

    Public Function Update_Doktype(ByVal doktypnr As Integer, ByVal manr As Integer) As Boolean
        Return Aendern("UPDATE Dokumenttyp SET Owner = @p0 WHERE Dokumenttypnr = @p1", manr, doktypnr)
    End Function

    Public Function Update_Officevorlage(ByVal ovnr As Integer, ByVal manr As Integer) As Boolean
        Return Aendern("UPDATE Officevorlage SET Owner = @p0 WHERE Officevorlagenr = @p1", manr, ovnr)
    End Function

    ''' <summary>True when a row was updated; False when none was or the database failed.</summary>
    Private Function Aendern(ByVal sql As String, ByVal ParamArray werte() As Integer) As Boolean
        Try
            Return Ausfuehren(sql, werte) > 0
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Runs sql with werte as @p0, @p1, ...: a SELECT gives its single value, others the rows changed.</summary>
    Private Function Ausfuehren(ByVal sql As String, ByVal ParamArray werte() As Integer) As Integer
        Using conn As DbConnection = dbconn.Get_Connection(), cmd As DbCommand = conn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To werte.Length - 1
                Dim param As DbParameter = cmd.CreateParameter()
                param.ParameterName = "@p" & i
                param.Value = werte(i)
                cmd.Parameters.Add(param)
            Next
            If sql.StartsWith("SELECT") Then Return CInt(cmd.ExecuteScalar())
            Return cmd.ExecuteNonQuery()
        End Using
    End Function
End Class
