Option Explicit On

''' <summary>
''' Fetches this terminal's coupons of a date back from the back office (frmNFCeManutencao, Buscar
''' Cupom Retaguarda): the notes the upload left in CUPOMSMART are listed, and each one the local
''' CUPOM lacks is copied into it with its sale, items, payments, XML and print jobs.
''' </summary>
Public Class frmBuscaCuponsRetaguarda

    ' Each table copied with a note, and its column that holds the sale's Controle.
    Private Shared ReadOnly fTabelas As String()() = {
        New String() {"Movimento", "Controle"}, New String() {"MovimentoItem", "ItemControle"}, New String() {"MovimentoCondicaoPgto", "ItemControle"},
        New String() {"MovimentoNFe", "Controle"}, New String() {"NFE", "Controle"}, New String() {"Impressao", "ControleNota"}}

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim vpNotas As New SQLiteData.RecordsetSQLite
        If Not vpNotas.OpenService("SELECT Controle, NotaNFE AS Nota, SerieNFE AS Serie, DataNFE AS Data, Status FROM MovimentoNFe WHERE Terminal = " & glCodigoTerminal &
                                   " AND DataNFE BETWEEN " & glCommander.DataPesquisaHora(txtData.Value.Date) & " AND " & glCommander.DataPesquisaHora(txtData.Value.Date.AddDays(1).AddMilliseconds(-1)) &
                                   " ORDER BY NotaNFE", "MovimentoNFe", "CUPOMSMART", True, True) Then Return
        Dim vpTabela = vpNotas.DataTable
        vpTabela.Columns.Add("Situacao")
        For Each vpLinha As DataRow In vpTabela.Rows
            vpLinha("Situacao") = "No caixa"
            If NFCeGera.Ler(dbCupomLite, "SELECT 1 FROM MovimentoNFe WHERE Controle = @p0", vpLinha("Controle").ToString).Rows.Count = 0 Then
                Copiar(vpLinha("Controle").ToString)
                vpLinha("Situacao") = "Copiado"
            End If
        Next
        grd.DataSource = vpTabela
    End Sub

    ''' <summary>The rows of the sale byControle in each table of fTabelas, from the back office into CUPOM (replacing any left there).</summary>
    Private Sub Copiar(ByVal byControle As String)
        For Each vpTabela In fTabelas
            Dim vpLinhas As New SQLiteData.RecordsetSQLite
            ' The till's own columns: the back office's copy may hold more.
            Dim vpColunas = String.Join(", ", NFCeGera.Ler(dbCupomLite, "SELECT name FROM pragma_table_info(@p0)", vpTabela(0)).Rows.Cast(Of DataRow).Select(Function(vpColuna) "[" & vpColuna(0).ToString & "]"))
            If Not vpLinhas.OpenService("SELECT " & vpColunas & " FROM " & vpTabela(0) & " WHERE " & vpTabela(1) & " = '" & Replace(byControle, "'", "''") & "'", vpTabela(0), "CUPOMSMART", False, True) Then Return
            NFCeGera.Gravar(dbCupomLite, "DELETE FROM " & vpTabela(0) & " WHERE " & vpTabela(1) & " = @p0", byControle)
            Do While Not vpLinhas.EOF
                vpLinhas.EndAdd()
                dbCupomLite.Execute("INSERT INTO " & vpTabela(0) & " " & vpLinhas.Insert())
                vpLinhas.MoveNext()
            Loop
        Next
    End Sub

    Private Sub frmBuscaCuponsRetaguarda_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

End Class
