Imports System.Data.SQLite
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.CompilerServices

''' <summary>
''' Reads from the central service into the recordsets, and the ConfigRelatorio key/value settings
''' of the local SQLite bases. OpenService is the read counterpart of Service.ExecuteService: the
''' reply of OpenClient is the GZip of DataTable.WriteXml with its schema.
''' </summary>
Public Module MyExtensions

    ' The last query of each recordset, for RequeryService.
    Private fUltimaConsulta As New ConditionalWeakTable(Of Object, String())

    ''' <summary>
    ''' Sends the query with a new Guid on each call, then reads the reply as a GZip stream into a
    ''' DataTable whose schema ReadXml takes from the reply. Any exception, whether from the call,
    ''' the decompression or the XML, ends in the same path: the cursor is restored, a message is
    ''' shown when byMsg is set, the failure is logged with the SQL, and Nothing is returned.
    ''' Callers treat Nothing as failure.
    ''' </summary>
    Private Function OpenServiceTabela(ByVal bySql As String, ByVal byTabela As String, ByVal byBase As String, ByVal byWaitCursor As Boolean, ByVal byMsg As Boolean, ByVal byTimeout As Integer) As DataTable
        Try
            If byWaitCursor Then Cursor.Current = Cursors.WaitCursor
            Dim vpBytes As Byte() = glServico.OpenClient(glUsr, glPwd, 0, Guid.NewGuid, bySql, byTabela, byBase, byTimeout)
            Dim vpTabela As New DataTable
            Using vpMs As New MemoryStream(vpBytes)
                Using vpGZip As New GZipStream(vpMs, CompressionMode.Decompress)
                    vpTabela.ReadXml(vpGZip)
                End Using
            End Using
            ' The wait cursor is reset on both the success path and the failure path, so it is
            ' never left showing.
            If byWaitCursor Then Cursor.Current = Cursors.Default
            Return vpTabela
        Catch ex As Exception
            If byWaitCursor Then Cursor.Current = Cursors.Default
            If byMsg Then
                MessageBox.Show("OpenService falhou: " & ex.Message.ToString, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Called on every failure, before the log entry is written.
            RecuperarCanal()
            PDV.glCommander.GravarLog("OpenService falhou: " & ex.Message.ToString & " Source: " & bySql, True, "", "")
            Return Nothing
        End Try
    End Function

    <Extension>
    Public Function OpenService(ByVal byRs As CentralCompumate.Net.Recordset, ByVal bySql As String, Optional ByVal byTabela As String = "", Optional ByVal byBase As String = "", Optional ByVal byWaitCursor As Boolean = False, Optional ByVal byMsg As Boolean = True, Optional ByVal byTimeout As Integer = 0) As Boolean
        Dim vpTabela As DataTable = OpenServiceTabela(bySql, byTabela, byBase, byWaitCursor, byMsg, byTimeout)
        ' ConditionalWeakTable.Add throws when the key is already present, so the old entry is
        ' removed first and a recordset can be reopened with a new query. The query is stored even
        ' when it failed, so RequeryService repeats a failed query too. The entry goes away once
        ' the recordset is collected.
        fUltimaConsulta.Remove(byRs)
        fUltimaConsulta.Add(byRs, {bySql, byTabela, byBase})
        ' On failure the recordset gets an empty table rather than Nothing, so callers that check
        ' only the rows never meet a null table.
        byRs.DataTable = If(vpTabela, New DataTable)
        byRs.Source = bySql
        Return vpTabela IsNot Nothing
    End Function

    <Extension>
    Public Function OpenService(ByVal byRs As CentralDranolix.Net.Recordset, ByVal bySql As String, Optional ByVal byTabela As String = "", Optional ByVal byBase As String = "", Optional ByVal byWaitCursor As Boolean = False, Optional ByVal byMsg As Boolean = True, Optional ByVal byTimeout As Integer = 0) As Boolean
        Dim vpTabela As DataTable = OpenServiceTabela(bySql, byTabela, byBase, byWaitCursor, byMsg, byTimeout)
        ' Unlike the Compumate overload, this overload records no query, and RequeryService
        ' accepts only Compumate recordsets.
        byRs.DataTable = If(vpTabela, New DataTable)
        byRs.Source = bySql
        Return vpTabela IsNot Nothing
    End Function

    <Extension>
    Public Function OpenService(ByVal byRs As SQLiteData.RecordsetSQLite, ByVal bySql As String, Optional ByVal byTabela As String = "", Optional ByVal byBase As String = "", Optional ByVal byWaitCursor As Boolean = False, Optional ByVal byMsg As Boolean = True, Optional ByVal byTimeout As Integer = 0) As Boolean
        ' This overload leaves Source unset and records no query.
        Dim vpTabela As DataTable = OpenServiceTabela(bySql, byTabela, byBase, byWaitCursor, byMsg, byTimeout)
        byRs.DataTable = If(vpTabela, New DataTable)
        Return vpTabela IsNot Nothing
    End Function

    <Extension>
    Public Function OpenService(ByVal byCommander As CentralCompumate.Net.Commander, ByVal byRs As CentralCompumate.Net.Recordset, ByVal bySql As String, ByVal byTabela As String, ByVal byBase As String) As Boolean
        ' byCommander is not used. The call takes the defaults: no wait cursor, a message on
        ' failure, and timeout 0.
        Return OpenService(byRs, bySql, byTabela, byBase)
    End Function

    ''' <summary>
    ''' Runs the recordset's last OpenService again.
    ''' </summary>
    <Extension>
    Public Function RequeryService(ByVal byRs As CentralCompumate.Net.Recordset) As Boolean
        Dim vpConsulta As String() = Nothing
        ' Returns False for a recordset never opened through the Compumate OpenService. The rerun
        ' keeps the SQL, table and base but uses the default cursor, message and timeout, not the
        ' ones of the first call.
        If Not fUltimaConsulta.TryGetValue(byRs, vpConsulta) Then Return False
        Return OpenService(byRs, vpConsulta(0), vpConsulta(1), vpConsulta(2))
    End Function

    ''' <summary>
    ''' ConfigRelatorio.Dado of the key in the given base; Nothing when the key is absent or null.
    ''' </summary>
    <Extension>
    Public Function BuscaEntradaPadraoSQLite(ByVal byCommander As CentralCompumate.Net.Commander, ByVal byChave As String, ByVal byConn As ConnectionSQLite) As Object
        ' Runs inside the connection's current transaction, so it sees values that transaction has
        ' written and not yet committed.
        Using vpCmd As New SQLiteCommand("SELECT Dado FROM ConfigRelatorio WHERE Chave = @Chave", byConn.NetConnection, byConn.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Chave", byChave)
            Dim vpDado As Object = vpCmd.ExecuteScalar()
            ' ExecuteScalar gives Nothing when there is no row and DBNull when Dado is null; both
            ' cases return Nothing.
            If IsDBNull(vpDado) Then Return Nothing
            Return vpDado
        End Using
    End Function

    <Extension>
    Public Sub GravaEntradaPadraoSQLite(ByVal byCommander As CentralCompumate.Net.Commander, ByVal byChave As String, ByVal byValor As Object, ByVal byConn As ConnectionSQLite, Optional ByVal byOpcao As Integer = 0)
        ' Where Chave is a unique or primary key of ConfigRelatorio, INSERT OR REPLACE overwrites
        ' the key's earlier value in place of failing.
        Using vpCmd As New SQLiteCommand("INSERT OR REPLACE INTO ConfigRelatorio (Chave, Dado) VALUES (@Chave, @Dado)", byConn.NetConnection, byConn.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Chave", byChave)
            vpCmd.Parameters.AddWithValue("@Dado", CStr(byValor))
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

End Module
