' Builds and stores sale-level tax data in the local SQLite cupom database.
' CalculaImpostoTribTotalNota sums a movement's item tax rows into MovimentoTributo records and
' writes the movement total. RetornaNaturezaItem picks an item's operation code from fixed
' defaults and the operacoesfiscaisvinculo table. RetornaTributacaoICMS chooses and normalizes a
' tax situation code by the branch's regime, and GravarMovimento inserts a new Movimento header.
' The methods read shared module-level state such as gltblFilial, glTblPDVTerminal and the gl*
' sale variables rather than taking it as parameters.
Imports System.Runtime.InteropServices
Imports System.Security
Imports AlphaBlendTextBox
Imports CentralCompumate.Net
Imports CentralNFe.Net
Imports Namtuk.MyCommandButtonNET
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports TextBoxNet
Imports SQLiteData
Imports CentralPix.Net

Partial Module PDV

    ''' <summary>
    ''' Rebuilds the tax summary rows of one movement, keyed by ItemControle equal to the movement's
    ''' Controle. It first deletes old rows, then always writes one IBSCBS row. It then writes up to
    ''' three monophasic rows, one per CampoNome tag, each only when it has a positive value, and
    ''' finally stores the item total in Movimento. The MovimentoItem and MovimentoItemTributo rows
    ''' must already exist or every sum comes out zero.
    ''' </summary>
    Public Sub CalculaImpostoTribTotalNota(ByVal byMovimentoControle As String)
        Dim tblProduto = New SQLiteData.RecordsetSQLite

        Dim mvIS = CDec(0)
        Dim mvBCCBS = CDec(0)
        Dim mvIBSMun = CDec(0)
        Dim mvIBSUF = CDec(0)
        Dim mvCBS = CDec(0)
        Dim mvNFTot = CDec(0)
        Dim mvIBS = CDec(0)
        Dim mvTributoControle As Guid
        Dim tblMovimentoTributo As New SQLiteData.RecordsetSQLite
        ' Doubled single quotes let the key sit inside the quoted SQL literals below; the raw
        ' value is what gets passed to Add for the inserted rows.
        Dim strControleSQL As String = Replace(byMovimentoControle, "'", "''")

        ' Deleting first makes the method rerunnable: each call replaces the movement's tax rows
        ' instead of piling up duplicates.
        SQLiteFunctions.dbCupomLite.Execute("DELETE FROM MovimentoTributo WHERE ItemControle = '" & strControleSQL & "'")


        ' Only item tax rows with empty CampoNome and TipoTributo 0 feed the standard group, and
        ' ifnull treats NULL as empty or 0. Because of ifnull(sum(...),0), the aggregate returns
        ' one row with 0 when nothing matches, so the EOF check is only a guard.
        tblProduto.Open("Select ifnull(sum(vTributo),0) AS vIS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = '' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvIS = CDec(ValNull(tblProduto("vIS"), "**"))
        End If

        tblProduto.Open("Select ifnull(sum(vBC),0) AS vBCCBS, ifnull(sum(vTributo),0) AS vCBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'CBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = '' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvBCCBS = CDec(ValNull(tblProduto("vBCCBS"), "**"))
            mvCBS = CDec(ValNull(tblProduto("vCBS"), "**"))
        End If

        tblProduto.Open("Select ifnull(sum(vTributo),0) AS vIBSMun from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IBSMun' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = '' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvIBSMun = CDec(ValNull(tblProduto("vIBSMun"), "**"))
        End If

        tblProduto.Open("Select ifnull(sum(vTributo),0) AS vIBSUF from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IBSUF' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = '' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvIBSUF = CDec(ValNull(tblProduto("vIBSUF"), "**"))
        End If

        ' IBS is the sum of its state and municipal parts, e.g. vIBSUF 1.50 plus vIBSMun 0.50
        ' gives vIBS 2.00.
        mvIBS = mvIBSUF + mvIBSMun

        ' Each row gets a fresh GUID so the groups never share a Controle. This IBSCBS row is
        ' inserted even when every sum is zero.
        mvTributoControle = Guid.NewGuid
        tblMovimentoTributo.Clear()
        tblMovimentoTributo.Add("Controle", mvTributoControle.ToString, RecordsetSQLite.TP.Texto_2)
        tblMovimentoTributo.Add("ItemControle", byMovimentoControle, RecordsetSQLite.TP.Texto_2)
        tblMovimentoTributo.Add("GrupoTributo", "IBSCBS", RecordsetSQLite.TP.Texto_2)
        tblMovimentoTributo.Add("vIS", CDec(mvIS), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("vBC", CDec(mvBCCBS), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("vIBSUF", CDec(mvIBSUF), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("vIBSMun", CDec(mvIBSMun), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("vIBS", CDec(mvIBS), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("vCBS", CDec(mvCBS), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
        SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTributo " & tblMovimentoTributo.Insert(True))

        ' Resetting before each group keeps the previous group's values out if a query yields no
        ' row. Here CBS base and amount come from CBS rows, while IBS comes from rows whose
        ' Tributo is 'IBS' itself, not the UF/Mun split.
        mvBCCBS = CDec(0)
        mvCBS = CDec(0)
        mvIBS = CDec(0)
        tblProduto.Open("Select ifnull(sum(vBC),0) AS vBCCBS, ifnull(sum(vTributo),0) AS vCBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'CBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoPadrao' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvBCCBS = CDec(ValNull(tblProduto("vBCCBS"), "**"))
            mvCBS = CDec(ValNull(tblProduto("vCBS"), "**"))
        End If
        tblProduto.Open("Select ifnull(sum(vTributo),0) as vIBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoPadrao' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then mvIBS = CDec(ValNull(tblProduto("vIBS"), "**"))
        ' A group row is written only if at least one of base, IBS or CBS is above zero; all zero
        ' or negative leaves no row for that group.
        If mvBCCBS > 0 Or mvIBS > 0 Or mvCBS > 0 Then
            mvTributoControle = Guid.NewGuid
            tblMovimentoTributo.Clear()
            tblMovimentoTributo.Add("Controle", mvTributoControle.ToString, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("ItemControle", byMovimentoControle, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("GrupoTributo", "Mono", RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("vBC", CDec(mvBCCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vIBS", CDec(mvIBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vCBS", CDec(mvCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
            SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTributo " & tblMovimentoTributo.Insert(True))
        End If

        ' Same pattern as the previous block, for rows tagged gMonoReten, stored with GrupoTributo
        ' MonoReten.
        mvBCCBS = CDec(0)
        mvCBS = CDec(0)
        mvIBS = CDec(0)
        tblProduto.Open("Select ifnull(sum(vBC),0) AS vBCCBS, ifnull(sum(vTributo),0) AS vCBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'CBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoReten' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvBCCBS = CDec(ValNull(tblProduto("vBCCBS"), "**"))
            mvCBS = CDec(ValNull(tblProduto("vCBS"), "**"))
        End If
        tblProduto.Open("Select ifnull(sum(vTributo),0) as vIBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoReten' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then mvIBS = CDec(ValNull(tblProduto("vIBS"), "**"))
        If mvBCCBS > 0 Or mvIBS > 0 Or mvCBS > 0 Then
            mvTributoControle = Guid.NewGuid
            tblMovimentoTributo.Clear()
            tblMovimentoTributo.Add("Controle", mvTributoControle.ToString, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("ItemControle", byMovimentoControle, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("GrupoTributo", "MonoReten", RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("vBC", CDec(mvBCCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vIBS", CDec(mvIBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vCBS", CDec(mvCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
            SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTributo " & tblMovimentoTributo.Insert(True))
        End If

        ' Same pattern again for rows tagged gMonoRet, stored as MonoRet; the tag must match
        ' exactly, so gMonoReten rows are not counted here.
        mvBCCBS = CDec(0)
        mvCBS = CDec(0)
        mvIBS = CDec(0)
        tblProduto.Open("Select ifnull(sum(vBC),0) AS vBCCBS, ifnull(sum(vTributo),0) AS vCBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'CBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoRet' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then
            mvBCCBS = CDec(ValNull(tblProduto("vBCCBS"), "**"))
            mvCBS = CDec(ValNull(tblProduto("vCBS"), "**"))
        End If
        tblProduto.Open("Select ifnull(sum(vTributo),0) AS vIBS from MovimentoItem inner join MovimentoItemTributo on MovimentoItem.Controle = MovimentoItemTributo.ControleDoItem where Tributo = 'IBS' and ItemControle = '" & strControleSQL & "' and ifnull(CampoNome,'') = 'gIBSCBSMono.gMonoRet' and ifnull(TipoTributo,0) = 0", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then mvIBS = CDec(ValNull(tblProduto("vIBS"), "**"))
        If mvBCCBS > 0 Or mvIBS > 0 Or mvCBS > 0 Then
            mvTributoControle = Guid.NewGuid
            tblMovimentoTributo.Clear()
            tblMovimentoTributo.Add("Controle", mvTributoControle.ToString, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("ItemControle", byMovimentoControle, RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("GrupoTributo", "MonoRet", RecordsetSQLite.TP.Texto_2)
            tblMovimentoTributo.Add("vBC", CDec(mvBCCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vIBS", CDec(mvIBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("vCBS", CDec(mvCBS), RecordsetSQLite.TP.Decimal_0)
            tblMovimentoTributo.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
            SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTributo " & tblMovimentoTributo.Insert(True))
        End If

        ' vNFTot sums vItem over all the movement's items, independent of any tax rows; an
        ' item-less movement gets 0.
        tblProduto.Open("select ifnull(sum(vItem),0) AS vNFTot from MovimentoItem where ItemControle = '" & strControleSQL & "'", SQLiteFunctions.dbCupomLite)
        If Not tblProduto.EOF Then mvNFTot = CDec(tblProduto("vNFTot"))

        ' Clearing the builder leaves only vNFTot and DataAlt in the UPDATE, so the other
        ' Movimento columns are untouched.
        tblMovimentoTributo.Clear()
        tblMovimentoTributo.Add("vNFTot", CDec(mvNFTot), RecordsetSQLite.TP.Decimal_0)
        tblMovimentoTributo.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
        SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & tblMovimentoTributo.Update(True) & " WHERE Controle = '" & strControleSQL & "'")
    End Sub

    ''' <summary>
    ''' Rules run in order and each later match overwrites the result. The default is 5102. Then
    ''' come the industrialization link, type 'F' (5405 or its link), type 'S' (5933 or its link),
    ''' the fuel/lubricant link and the gift-voucher code. A final rule turns 5101 back into 5102.
    ''' Example: category 4 with glCalcularIPI on and a link row of 5101, on a branch with
    ''' RamoAtividadeFilial 1, ends at 5102.
    ''' </summary>
    Public Function RetornaNaturezaItem(ByVal byProdutoCategoria As Integer, ByVal byTipoTributacao As String, ByVal byCombustivelLubrificante As Integer) As String
        Dim tblProduto = New SQLiteData.RecordsetSQLite
        Dim blnOperacaoIndustrializacao As Boolean = False

        ' Categories 3, 4 and 5 count as industrialization only while glCalcularIPI is set;
        ' otherwise the industrialization lookup is skipped.
        If (byProdutoCategoria = 3 Or byProdutoCategoria = 4 Or byProdutoCategoria = 5) And glCalcularIPI Then blnOperacaoIndustrializacao = True

        RetornaNaturezaItem = "5102" ' Padrão para todos os itens
        If blnOperacaoIndustrializacao = True Then
            tblProduto.Open("select CFOPVinculada from operacoesfiscaisvinculo where CFOPVInculada <> '' and cfoporigem = '5102' and tipoProduto = 'I'", SQLiteFunctions.dbGeralLite)
            ' Only the first matching link row is read, and it replaces the current code only if
            ' it has at least four characters; a shorter value keeps the default.
            If Not tblProduto.EOF Then If Len(tblProduto("CFOPVINCULADA")) >= 4 Then RetornaNaturezaItem = tblProduto("CFOPVINCULADA")
        End If
        If byTipoTributacao = "F" Then
            RetornaNaturezaItem = "5405"
            ' The 'F' lookup uses tipoProduto 'CST' and, like every lookup here, cfoporigem 5102
            ' even though the default was just set to 5405.
            tblProduto.Open("select CFOPVinculada from operacoesfiscaisvinculo where CFOPVInculada <> '' and cfoporigem = '5102' and tipoProduto = 'CST'", SQLiteFunctions.dbGeralLite)
            If Not tblProduto.EOF Then If Len(tblProduto("CFOPVINCULADA")) >= 4 Then RetornaNaturezaItem = tblProduto("CFOPVINCULADA")
        End If

        If byTipoTributacao = "S" Then
            RetornaNaturezaItem = "5933"
            tblProduto.Open("select CFOPVinculada from operacoesfiscaisvinculo where CFOPVInculada <> '' and cfoporigem = '5102' and tipoProduto = 'S'", SQLiteFunctions.dbGeralLite)
            If Not tblProduto.EOF Then If Len(tblProduto("CFOPVINCULADA")) >= 4 Then RetornaNaturezaItem = tblProduto("CFOPVINCULADA")
        End If

        ' Combustíveis e lubrificantes
        If byCombustivelLubrificante = 1 Then
            ' Fuel and lubricant items have no default of their own: without a link row they keep
            ' whatever code the earlier rules produced.
            tblProduto.Open("select CFOPVinculada from operacoesfiscaisvinculo where CFOPVInculada <> '' and cfoporigem = '5102' and tipoProduto = 'C/L'", SQLiteFunctions.dbGeralLite)
            If Not tblProduto.EOF Then If Len(tblProduto("CFOPVINCULADA")) >= 4 Then RetornaNaturezaItem = tblProduto("CFOPVINCULADA")
        End If

        ' The gift-voucher product, compared as strings against glItemProduto, overrides every
        ' earlier rule.
        If glItemProduto = CStr(glProdutoValePresente) Then RetornaNaturezaItem = "5949X"

        ' This reverts only an exact 5101 for category 4 on branches with RamoAtividadeFilial 1;
        ' any other code passes through.
        If gltblFilial("RamoAtividadeFilial") = 1 And byProdutoCategoria = 4 And RetornaNaturezaItem = "5101" Then RetornaNaturezaItem = "5102"

    End Function
    ' ICMS
    Public Function RetornaTributacaoICMS(ByVal bySituacaoTributaria As String, ByVal bySituacaoTributariaSIMPLES As String) As String
        ' Regime 3 uses the normal situation code; any other regime uses the SIMPLES code. The
        ' result is then collapsed: 101, 201 and 202 become 102, and 203 becomes 103. Example:
        ' regime 1 with SIMPLES "201" returns "102", while regime 3 with normal "00" returns "00".
        RetornaTributacaoICMS = ""
        If gltblFilial("CodigoRegimeTributario") = 3 Then
            RetornaTributacaoICMS = bySituacaoTributaria
        Else
            RetornaTributacaoICMS = bySituacaoTributariaSIMPLES
        End If
        ' An empty SIMPLES code falls back to the normal code; if both are empty the result stays
        ' "".
        If RetornaTributacaoICMS = "" Then RetornaTributacaoICMS = bySituacaoTributaria
        If RetornaTributacaoICMS = "101" Then RetornaTributacaoICMS = "102"
        If RetornaTributacaoICMS = "201" Then RetornaTributacaoICMS = "102"
        If RetornaTributacaoICMS = "202" Then RetornaTributacaoICMS = "102"
        If RetornaTributacaoICMS = "203" Then RetornaTributacaoICMS = "103"
    End Function
    ''' <summary>
    ''' Inserts a new sale header and returns True once the insert and reload finish; an exception
    ''' from the database stops it before True is set.
    ''' </summary>
    Public Function GravarMovimento(Optional ByVal byCFOP5949 As Boolean = False) As Boolean
        Dim tblMovimento As New Recordset
        Dim RecTemp = New SQLiteData.RecordsetSQLite
        Dim MovimentoControle = Guid.NewGuid
        GravarMovimento = False
        ' The current movement recordset is closed before the new row exists, so the LerMovimento
        ' call below works on the new state.
        glTblMovimento.Close()
        ' The terminal sequence is advanced and UltimaNumeracaoGrava is called before the insert,
        ' so TerminalSequencia holds the new number; a failing insert leaves the counter advanced.
        glTerminal_UltimaSequencia = glTerminal_UltimaSequencia + 1
        UltimaNumeracaoGrava()
        tblMovimento.Add("", Nothing, Recordset.TP.Numerico_0)
        tblMovimento.Add("Controle", MovimentoControle.ToString, Recordset.TP.Texto_2)
        tblMovimento.Add("Filial", glTblPDVTerminal("Filial"), Recordset.TP.Numerico_0)
        tblMovimento.Add("ECFStatus", 0, Recordset.TP.Numerico_0)
        tblMovimento.Add("Nota", 0, Recordset.TP.Numerico_0)
        tblMovimento.Add("Serie", "", Recordset.TP.Texto_2)
        ' Especie is passed as 65 but stored with the text type.
        tblMovimento.Add("Especie", 65, Recordset.TP.Texto_2)
        tblMovimento.Add("Operador", glCodigoOperador, Recordset.TP.Numerico_0)
        tblMovimento.Add("TipoFrete", 3, Recordset.TP.Numerico_0)
        tblMovimento.Add("Liberadoest", 0, Recordset.TP.Numerico_0)
        ' The 5949X path writes no customer (Forcli) or document fields; the normal 5102 path adds
        ' them, and adds each document only when it is non-empty.
        If byCFOP5949 = True Then
            tblMovimento.Add("Natureza", "5949X", Recordset.TP.Texto_2)
        Else
            tblMovimento.Add("Natureza", "5102", Recordset.TP.Texto_2)
            tblMovimento.Add("Forcli", glMovimentoForcli, Recordset.TP.Numerico_0)
            If glMovimentoForcliDocumento <> "" Then tblMovimento.Add("DocumentoECF", glMovimentoForcliDocumento, Recordset.TP.Texto_2)
            If glMovimentoForcliDocumentoDesconto <> "" Then tblMovimento.Add("DocumentoDesconto", glMovimentoForcliDocumentoDesconto, Recordset.TP.Texto_2)
        End If
        tblMovimento.Add("Data", Today, Recordset.TP.Data_Hora_3)
        tblMovimento.Add("Terminal", glTblPDVTerminal("Codigo"), Recordset.TP.Numerico_0)
        tblMovimento.Add("TerminalSequencia", glTerminal_UltimaSequencia, Recordset.TP.Numerico_0)
        tblMovimento.Add("DataPedido", Today, Recordset.TP.Data_Hora_3)
        ' Hora is stored as text in 24-hour HH:mm:ss form, while Data and DataPedido hold only
        ' today's date.
        tblMovimento.Add("Hora", Format(TimeOfDay, "HH:mm:ss"), Recordset.TP.Texto_2)
        tblMovimento.Add("DataHoraEstoque", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
        tblMovimento.Add("Representante", glCodigoVendedor, Recordset.TP.Caracter_1)
        tblMovimento.Add("ValorDesconto", 0, Recordset.TP.Numerico_0)
        tblMovimento.Add("ValorAcrescimo", 0, Recordset.TP.Numerico_0)
        tblMovimento.Add("ValorOutros", 0, Recordset.TP.Numerico_0)
        tblMovimento.Add("IndicadorPresenca", 1, Recordset.TP.Caracter_1)
        tblMovimento.Add("TipoFrete", 9, Recordset.TP.Caracter_1)
        tblMovimento.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
        tblMovimento.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Caracter_1)

        SQLiteFunctions.dbCupomLite.Execute("INSERT INTO " & "Movimento " & tblMovimento.Insert(False))

        ' Runs only after the insert, so LerMovimento is called with the new Movimento row already
        ' in the database.
        LerMovimento("")

        GravarMovimento = True
    End Function

End Module
