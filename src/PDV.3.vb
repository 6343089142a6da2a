' Starts the point-of-sale terminal and keeps its NFC-e numbering consistent.
' CarregaConfiguracaoECF matches the per-user registration key from BuscarRegistro to a terminal
' and sets glCodigoTerminal. CarregaConfiguracaoTerminal then loads glTblPDVTerminal and
' gltblFilial and calls UltimaNumeracaoBusca, which fills glNFCe_Serie, glNFCe_UltimaNota and
' glTerminal_UltimaSequencia. LerMovimento filters by branch, terminal and sequence, so it depends
' on that call order. ProximoNumeroNFCeLivre picks the next invoice number from these globals with
' NotaNFCeEmUso, and UltimaNumeracaoGrava writes the globals back to the local Numeracao table.
Partial Module PDV

    ''' <summary>
    ''' Reopens glTblMovimento with this terminal's movements for one date and returns True when at
    ''' least one row comes back. The date is the argument if given, otherwise the date on the
    ''' current row of the open glTblMovimento, otherwise today.
    ''' </summary>
    Public Function LerMovimento(Optional ByVal byDataMovimento As String = "") As Boolean

        Dim xSQL As String
        xSQL = ""
        LerMovimento = False

        xSQL = "SELECT Movimento.Controle,Movimento.Nota,Movimento.Serie,Movimento.Data, Movimento.Forcli, Movimento.Convenio, IFNULL(Movimento.ValorDesconto,0) AS ValorDesconto,"
        xSQL += " IFNULL(Movimento.ValorAcrescimo,0) AS ValorAcrescimo, IFNULL(Movimento.ValorOutros,0) AS ValorOutros, Movimento.Representante, IFNULL(Movimento.ValorNota,0) AS ValorNota,"
        ' Both totals count only items whose ECFStatusItem is null or 0. For example, items of 10
        ' and 5 with discount 2, surcharge 1 and others 0 give TotalItemProdutos 15 and
        ' TotalNotaCalc 14.
        xSQL += " ROUND(SUM(IFNULL(MovimentoItem.TotalItem,0)),2) AS TotalItemProdutos, Movimento.DocumentoECF, Movimento.ECFStatus, Movimento.DocumentoDesconto, Movimento.Convenio,"
        xSQL += " (SUM(IFNULL(MovimentoItem.TotalItem,0)) - IFNULL(Movimento.ValorDesconto,0) + IFNULL(Movimento.ValorAcrescimo,0) + IFNULL(Movimento.ValorOutros,0)) AS TotalNotaCalc, Movimento.Filial,  "
        xSQL += " Forcli.Nome AS ForcliNome, Vendedor.Nome AS NomeVendedor, Forcli.DataRevisaoCadastro, Forcli.LimiteCredito AS ForcliLimiteCredito, Forcli.Grupo AS ForcliGrupo,"
        ' The subquery reads MovimentoItem without the status filter, so UltimoItem is the highest
        ' item number including items left out of the sums.
        xSQL += " (SELECT MAX(Item) FROM MovimentoItem WHERE MovimentoItem.ItemControle = Movimento.Controle) AS UltimoItem,"
        xSQL += " Movimento.PostoPlaca, Movimento.PostoKm, Movimento.PostoFrota, Movimento.PostoMotorista, Movimento.Transportadora, IFNULL(Forcli.NFeNFCeValorUnitarioLiquido,0) AS NFeNFCeValorUnitarioLiquido"
        xSQL += " FROM Movimento "
        xSQL += " LEFT JOIN PDV.Forcli AS Forcli ON Movimento.Forcli = Forcli.Codigo"
        xSQL += " LEFT JOIN PDV.Vendedor AS Vendedor ON Movimento.Representante = Vendedor.Codigo"
        ' The status test sits in the ON clause, not in WHERE, so a movement with no qualifying
        ' items is still returned and its sums become 0 through IFNULL.
        xSQL += " LEFT JOIN MovimentoItem ON Movimento.Controle = MovimentoItem.ItemControle And IFNULL(MovimentoItem.ECFStatusItem, 0) = 0"
        xSQL += " WHERE Movimento.Filial = " & gltblFilial("Codigo") & " AND Movimento.TerminalSequencia = " & glTerminal_UltimaSequencia & " AND Movimento.Terminal = '" & glTblPDVTerminal!Codigo & "'"

        If byDataMovimento <> "" Then
            xSQL += " AND Movimento.Data = " & glCommander.DataPesquisaHora(byDataMovimento)
        Else
            ' The previous row's date can only be used while glTblMovimento is open (non-empty
            ' Source) and on a row, and it must be read here, before the Open below replaces its
            ' contents.
            If glTblMovimento.EOF = False And glTblMovimento.Source <> "" Then
                xSQL += " AND Movimento.Data = " & glCommander.DataPesquisaHora(glTblMovimento("Data"))
            Else
                xSQL += " AND Movimento.Data = " & glCommander.DataPesquisaHora(Today)
            End If
        End If

        xSQL += " GROUP BY Movimento.Controle,Movimento.Nota,Movimento.Serie,Movimento.Data, Movimento.Forcli, Movimento.Convenio, Movimento.ValorDesconto, Movimento.ValorAcrescimo, Movimento.ValorOutros,  Movimento.Representante, Movimento.ValorNota, Movimento.Filial,  Movimento.DocumentoECF,  Movimento.ECFStatus, Forcli.Nome, Vendedor.Nome, Movimento.PostoPlaca, Movimento.PostoKm, Movimento.PostoFrota, Movimento.PostoMotorista"

        xSQL += " ORDER BY Movimento.ECFStatus, Movimento.DataAlt Desc" 'Ordenação usada poder ver a ultima venda no PDV

        glTblMovimento.Open(xSQL, dbCupomLite, True, 0, 10)

        ' On False, glTblMovimento stays open with no rows, which the fallback above treats as
        ' having no current date.
        If glTblMovimento.EOF = True Then
        Else
            LerMovimento = True
        End If

    End Function
    ''' <summary>
    ''' Returns True and sets glCodigoTerminal when a terminal row matches; otherwise
    ''' glCodigoTerminal stays 0. With a debugger attached and glTesteTerminal above 0, the terminal
    ''' is looked up by code instead of by key.
    ''' </summary>
    Public Function CarregaConfiguracaoECF() As Boolean

        Dim xSQL As String
        Dim mTbl As New SQLiteData.RecordsetSQLite
        Dim vChave As String

        xSQL = ""
        CarregaConfiguracaoECF = False
        glCodigoTerminal = 0

        vChave = BuscarRegistro()

        If (System.Diagnostics.Debugger.IsAttached() And glTesteTerminal > 0) Then
            mTbl.Open("SELECT Codigo, Protocolo FROM PDVTerminal WHERE Codigo = " & glTesteTerminal, dbGeralLite, True, 0, 10)
        Else
            ' Single quotes are doubled so the key stays inside the SQL string literal.
            mTbl.Open("SELECT Codigo, Protocolo FROM PDVTerminal WHERE ChaveRegistro = '" & Replace(vChave, "'", "''") & "'", dbGeralLite, True, 0, 10)
        End If

        If mTbl.EOF = True Then
            ' The key is shown pre-filled so the operator can copy it into the terminal record;
            ' whatever is typed is discarded and the function returns False.
            InputBox("Chave de registro não encontrada no cadastro de terminal." & Chr(13) & Chr(10) & "Cadastre um terminal e informe a chave de registro abaixo.", "ATENÇÃO", vChave)
        Else
            glCodigoTerminal = mTbl("Codigo")
            CarregaConfiguracaoECF = True
        End If

    End Function
    ''' <summary>
    ''' The key is created once as a GUID and saved with SaveSetting, so later runs under the same
    ''' user get the same value. In debug test mode it is replaced by the test terminal's key from a
    ''' service query, and that key is not saved.
    ''' </summary>
    Public Function BuscarRegistro() As String

        Dim vChaveRegistro As String

        vChaveRegistro = GetSetting("CaldaRio", "Registro", "Chave", "")
        If vChaveRegistro = "" Then
            vChaveRegistro = Guid.NewGuid().ToString()
            SaveSetting("CaldaRio", "Registro", "Chave", vChaveRegistro)
        End If

        If (System.Diagnostics.Debugger.IsAttached() And glTesteTerminal > 0) Then
            Dim mRecordSet As New CentralCompumate.Net.Recordset
            mRecordSet.OpenService("SELECT ChaveRegistro FROM PDVTerminal WHERE Codigo = " & glTesteTerminal, "PDVTerminal", "Geral", False, True)
            If mRecordSet.EOF = False Then
                vChaveRegistro = mRecordSet.Fields("ChaveRegistro")
            End If
        End If

        Return vChaveRegistro

    End Function
    Public Sub UltimaNumeracaoBusca()

        Dim mTbl As New SQLiteData.RecordsetSQLite
        ' A non-numeric or empty series ends the whole application here, before any numbering is
        ' read.
        If IsNumeric(glTblPDVTerminal("NFCeSerie")) = False Then
            MsgBox("Série da NFC-e não é númerica ou não esta informada", MsgBoxStyle.Critical, "Mensagem")
            End
        End If
        mTbl.Open("SELECT NFCeSerie, NFCeNota, TerminalSequencia, NFCeTipoEmissao FROM Numeracao WHERE Filial = " & glTblPDVTerminal("Filial") & " AND Terminal = " & glTblPDVTerminal("Codigo") & " AND NFCeSerie = '" & glTblPDVTerminal("NFCeSerie") & "'", dbLocalLite, True, 0, 10)
        If mTbl.EOF = False Then
            'então numeração confere nesta maquina
            glNFCe_Serie = mTbl("NFCeSerie")
            ' The higher of the two last-note numbers wins. Terminal 120 with local 118 gives 120,
            ' and terminal 100 with local 118 gives 118, so the counter never moves back.
            If glTblPDVTerminal("NFCENota") > mTbl("NFCeNota") Then
                glNFCe_UltimaNota = glTblPDVTerminal("NFCeNota")
                glCommander.GravarLog("UltimaNumeracaoBusca - If glTblPDVTerminal!NFCENota > mTbl!NFCeNota, glNFCe_UltimaNota: " & glNFCe_UltimaNota, True, "", "")
            Else
                glNFCe_UltimaNota = mTbl("NFCeNota")
                glCommander.GravarLog("UltimaNumeracaoBusca - Else glTblPDVTerminal!NFCENota > mTbl!NFCeNota, glNFCe_UltimaNota: " & glNFCe_UltimaNota, True, "", "")
            End If
            ' The sequence is taken only from the local row, never from the terminal record, while
            ' a local row exists.
            glTerminal_UltimaSequencia = mTbl("TerminalSequencia")
            'verifica se esta em contingência
            If glCommander.ValNull(mTbl("NFCeTipoEmissao"), "**") = 9 Then
                glEmContingencia = True
            Else
                glEmContingencia = False
            End If
        Else
            ' With no local row for this branch, terminal and series, every value comes from the
            ' terminal record and contingency is off.
            glNFCe_Serie = glTblPDVTerminal("NFCeSerie")
            glNFCe_UltimaNota = glTblPDVTerminal("NFCeNota")
            glCommander.GravarLog("UltimaNumeracaoBusca - Else mTbl.EOF, glNFCe_UltimaNota: " & glNFCe_UltimaNota, True, "", "")
            glTerminal_UltimaSequencia = glTblPDVTerminal("TerminalSequencia")
            glEmContingencia = False
        End If

    End Sub
    ''' <summary>
    ''' Upserts the local Numeracao row keyed by branch, terminal and series, so the next
    ''' UltimaNumeracaoBusca picks up these values.
    ''' </summary>
    Public Sub UltimaNumeracaoGrava()

        Dim mTbl As New SQLiteData.RecordsetSQLite
        Dim mValues As New CentralCompumate.Net.Recordset
        mTbl.Open("SELECT Controle FROM Numeracao WHERE Filial = " & glTblPDVTerminal("Filial") & " AND Terminal = " & glTblPDVTerminal("Codigo") & " AND NFCeSerie = '" & glNFCe_Serie & "'", dbLocalLite, True, 0, 10)
        mValues.Add("", Nothing, 0)
        mValues.Add("NFCeSerie", glNFCe_Serie, 2)
        mValues.Add("NFCeNota", glNFCe_UltimaNota, 0)
        glCommander.GravarLog("UltimaNumeracaoGrava - glNFCe_UltimaNota: " & glNFCe_UltimaNota, True, "", "")
        mValues.Add("TerminalSequencia", glTerminal_UltimaSequencia, 0)
        If mTbl.EOF = False Then
            dbLocalLite.Execute("UPDATE Numeracao " & mValues.Update() & " WHERE Controle = " & mTbl("Controle"))
        Else
            ' Filial and Terminal are added only on insert, because an existing row already
            ' matched them in the lookup.
            mValues.Add("Filial", glTblPDVTerminal("Filial"), 0)
            mValues.Add("Terminal", glTblPDVTerminal("Codigo"), 0)
            dbLocalLite.Execute("INSERT INTO Numeracao " & mValues.Insert())
        End If

    End Sub
    ''' <summary>
    ''' A number counts as used if any cupom movement has it, or if it is already linked to an NF-e
    ''' in MovimentoNFE, both for the same branch and series.
    ''' </summary>
    Public Function NotaNFCeEmUso(byFilial As Integer, bySerie As String, byNota As Integer) As Boolean

        Dim mTbl As New SQLiteData.RecordsetSQLite
        Dim vSerieEscapada As String

        vSerieEscapada = Replace(bySerie & "", "'", "''")

        mTbl.Open("SELECT Controle FROM Movimento WHERE Filial = " & byFilial & " AND Serie = '" & vSerieEscapada & "' AND Nota = " & byNota & " LIMIT 1", dbCupomLite)
        If mTbl.EOF = False Then
            Return True
        Else
            'Verifica se a nota já foi vinculada a uma NFE
            mTbl.Open("SELECT Controle FROM MovimentoNFE WHERE FilialNfe = " & byFilial & " AND SerieNfe = '" & vSerieEscapada & "' AND NotaNfe = " & byNota & " LIMIT 1", dbCupomLite)
            If mTbl.EOF = False Then
                Return True
            Else
                Return False
            End If
        End If

    End Function
    ''' <summary>
    ''' Starts from glNFCe_UltimaNota (the base) and the highest local note for the series. If the
    ''' base is below 1 it returns 1. If no local notes exist it returns base+1. If the base is at
    ''' or below the local maximum it returns max+1. Otherwise it scans a window of at most five
    ''' numbers ending at the base for a free one, and falls back to base+1.
    ''' </summary>
    Public Function ProximoNumeroNFCeLivre() As Integer

        Dim mTbl As New SQLiteData.RecordsetSQLite
        Dim vFilial As Integer
        Dim vSerie As String
        Dim vSerieEscapada As String
        Dim vUltimaNotaServidor As Integer
        Dim vMaxNotaLocal As Integer
        Dim vX As Integer
        Dim vInicio As Integer

        vFilial = glTblPDVTerminal("Filial")
        vSerie = glNFCe_Serie
        vSerieEscapada = Replace(vSerie & "", "'", "''")

        vUltimaNotaServidor = glNFCe_UltimaNota

        vMaxNotaLocal = 0

        If vUltimaNotaServidor < 1 Then
            glCommander.GravarLog("ProximoNumeroNFCeLivre - base<1, usando 1", True, "", "")
            Return 1
        End If

        mTbl.Open("SELECT ifnull(max(Nota),0) AS MaxNota FROM Movimento WHERE Filial = " & vFilial & " AND Serie = '" & vSerieEscapada & "'", dbCupomLite)
        If mTbl.EOF = False Then
            vMaxNotaLocal = Val(glCommander.ValNull(mTbl("MaxNota"), 0))
        End If

        If vMaxNotaLocal < 1 Then
            glCommander.GravarLog("ProximoNumeroNFCeLivre - cupom vazio (base=" & vUltimaNotaServidor & ") — novo " & (vUltimaNotaServidor + 1), True, "", "")
            Return vUltimaNotaServidor + 1
        End If

        If vUltimaNotaServidor <= vMaxNotaLocal Then
            glCommander.GravarLog("ProximoNumeroNFCeLivre - alinhado (maxNota=" & vMaxNotaLocal & ", base=" & vUltimaNotaServidor & ") — novo " & (vMaxNotaLocal + 1), True, "", "")
            Return vMaxNotaLocal + 1
        End If

        vInicio = vMaxNotaLocal + 1
        ' This caps the scan at base-4. With base 120 and local max 110, the start rises from 111
        ' to 116, so 116 to 120 are checked; if 117 is free, 117 is returned. With local max 118,
        ' only 119 and 120 are checked.
        If vInicio < vUltimaNotaServidor - 4 Then
            vInicio = vUltimaNotaServidor - 4
        End If
        If vInicio < 1 Then
            vInicio = 1
        End If

        For vX = vInicio To vUltimaNotaServidor
            If NotaNFCeEmUso(vFilial, vSerie, vX) = False Then
                glCommander.GravarLog("ProximoNumeroNFCeLivre - reutilizando vago " & vX & " (maxNota=" & vMaxNotaLocal & ", base=" & vUltimaNotaServidor & ", serie=" & vSerie & ")", True, "", "")
                Return vX
            End If
        Next

        glCommander.GravarLog("ProximoNumeroNFCeLivre - novo " & (vUltimaNotaServidor + 1) & " (base=" & vUltimaNotaServidor & ")", True, "", "")
        Return vUltimaNotaServidor + 1

    End Function
    ''' <summary>
    ''' Requires glCodigoTerminal from CarregaConfiguracaoECF. Returns False only when the terminal
    ''' row is missing; an empty branch query is not checked before the numbering and device setup
    ''' continue.
    ''' </summary>
    Public Function CarregaConfiguracaoTerminal() As Boolean

        Dim vSql As String
        vSql = ""

        glTblPDVTerminal.Open("SELECT * FROM PDVTerminal WHERE Codigo = " & glCodigoTerminal, dbGeralLite, True, 0, 10)
        If glTblPDVTerminal.EOF = True Then
            CarregaConfiguracaoTerminal = False
            Exit Function
        End If

        ' The branch row is joined with its state's IBGE code and the state and city IBS fields;
        ' with LEFT JOIN, missing matches leave these columns null.
        vSql = "SELECT Filial.*, UFRegiao.CodigoIBGE AS cUF, UfRegiao.IBSUF, Cidade.IBSMun"
        vSql += " FROM Filial"
        vSql += " LEFT JOIN UFRegiao ON Filial.UF = UFRegiao.Estado"
        vSql += " LEFT JOIN Cidade on Filial.CodigoCidade = Cidade.Codigo"
        vSql += " WHERE Filial.Codigo = " & glTblPDVTerminal("Filial")
        gltblFilial.Open(vSql, dbGeralLite, True, 0, 10)

        glTerminalSelfCheckout = glCommander.ValNull(glTblPDVTerminal("SelfCheckout"), "**")

        'Busca a numeração
        Call UltimaNumeracaoBusca()

        'Seta a cor principal do sistema PDV
        Call SetaCaldaRioCor()

        'Configurações do TEF
        If glTblPDVTerminal("TEFDedicado") = 1 Then
            CarregaConfiguracoesTEF()
        End If

        If glTblPDVTerminal("UsarBalancaPDV") = 1 Then
            Call CarregaConfiguracoesBalancaCheckOut()
        End If

        CarregaConfiguracaoTerminal = True

    End Function
    ''' <summary>
    ''' Fills a 260-character buffer through the Windows API, cuts it at the first null character
    ''' and makes sure the path ends with a backslash.
    ''' </summary>
    Public Function SystemDir() As String

        Dim Cadeia As String
        Cadeia = Space(260)

        GetSystemDirectory(Cadeia, 260)

        Cadeia = Left(Cadeia, InStr(Cadeia, vbNullChar) - 1)

        If Right(Cadeia, 1) <> "\" Then Cadeia = Cadeia & "\"
        SystemDir = Cadeia

    End Function
    Private Sub CarregaConfiguracoesTEF()

    End Sub
    ''' <summary>
    ''' Replaces PcScale.dll in the system directory with the copy in the application's dll folder.
    ''' Because of On Error Resume Next, a failed delete or copy is ignored and startup continues.
    ''' </summary>
    Private Sub CarregaConfiguracoesBalancaCheckOut()

        On Error Resume Next

        If System.IO.File.Exists(Environment.SystemDirectory & "\PcScale.dll") Then
            System.IO.File.Delete(Environment.SystemDirectory & "\PcScale.dll")
        End If
        FileSystem.FileCopy(glCommander.Caminho & "dll\PcScale.dll", Environment.SystemDirectory & "\PcScale.dll")

        On Error GoTo 0

    End Sub

End Module
