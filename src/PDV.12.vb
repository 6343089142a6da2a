' Supports the point-of-sale front end: on-screen and numeric keyboards for a customer monitor,
' boleto generation, loyalty points, reconciliation of cancelled NF-e, card resolution for TEF
' payments, gzip/Base64 XML unpacking, a .NET Framework report and a thread-safe modal dialog
' helper. Most routines first check global switches such as glTemMonitorCliente,
' glUtilizaPontosFidelizacao or SQLiteFunctions.glON. They then read the local SQLite database
' (SQLiteFunctions.dbCupomLite) and talk to the back office through Recordset.OpenService and
' ExecuteService. The TEF routine must pause the sync threads before pushing local rows and resume
' them afterwards, and the numeric keypad closes the system keyboard before it opens.
Imports System.IO
Imports System.Threading
Imports CentralCompumate.Net
Imports CentralNFe.Net
Imports CentralPix.Net
Imports Microsoft.Win32
Imports Namtuk.MyCommandButtonNET

Imports PAFNFce
Imports CaldaRio.EnvioSMS
Imports CaldaRio.Net.Windows.Forms
Imports CaldaRio.Operadoras
Imports CaldaRio.PixImagem
Imports SQLite

Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Security.Cryptography

Partial Module PDV


    Sub AbrirTecladoVirtual()

        If Not glTemMonitorCliente Then Exit Sub

        Try

            ' IIf evaluates both of its arguments, so this winsxs lookup runs even on 32-bit
            ' systems. If no amd64 osk folder exists, indexing with (0) throws and the Catch
            ' branch starts the keyboard through cmd instead.
            Dim byPathSysNative32 As String = Path.Combine(Directory.GetDirectories(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "winsxs"), "amd64_microsoft-windows-osk_*")(0), "osk.exe")
            Dim byPathSysNative32_2 As String = "C:\windows\system32\osk.exe"

            Dim byPathMostrar As String = IIf(Environment.Is64BitOperatingSystem, byPathSysNative32, byPathSysNative32_2)

            ' When the chosen path does not exist, nothing is started and the cmd fallback is not
            ' tried, because no exception occurred.
            If IO.File.Exists(byPathMostrar) Then
                Process.Start(byPathMostrar)
            End If

        Catch ex As Exception

            Dim pathSystemRoot As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
            ' The sysnative alias resolves to the real System32 only for a 32-bit process on
            ' 64-bit Windows, so the code checks for it and otherwise uses System32 directly.
            Dim cmdPath As String = Path.Combine(pathSystemRoot, "sysnative", "cmd.exe")

            If Not File.Exists(cmdPath) Then
                cmdPath = Path.Combine(pathSystemRoot, "System32", "cmd.exe")
            End If

            ' "start osk.exe" lets the shell resolve the executable by name, and the hidden,
            ' windowless settings keep the cmd console from flashing on screen.
            Dim psi As New ProcessStartInfo(cmdPath, "/c start osk.exe") With {
                .CreateNoWindow = True,
                .UseShellExecute = False,
                .WindowStyle = ProcessWindowStyle.Hidden
            }

            Process.Start(psi)

        End Try

    End Sub

    Sub FecharTecladoVirtual()

        If Not glTemMonitorCliente Then Exit Sub

        ' Every process named osk is killed, including one started outside AbrirTecladoVirtual.
        For Each Pr As Process In Process.GetProcessesByName("osk")
            Pr.Kill()
        Next

    End Sub

    Sub AbrirTecladoNumerico(byVirgula As Boolean, byTitulo As String, ByRef byTxt As TextBox.Net.TextBoxEx)

        If Not glTemMonitorCliente Then Exit Sub

        If Not byTxt.Enabled Then Exit Sub
        If byTxt.ReadOnly Then Exit Sub

        ' The system keyboard is removed first so it is not left over the modal keypad.
        FecharTecladoVirtual()

        Dim tecNum As New frmTecladoNumerico(byVirgula, byTitulo, False)

        tecNum.ShowDialog()

        ' If the keypad returns empty or non-numeric text, as on cancel, the textbox keeps its
        ' previous value.
        If Not IsNumeric(tecNum.pbTela) Then Exit Sub
        byTxt.Value = tecNum.pbTela

    End Sub

    Public Sub GerarBoleto(byControleMovimento As String)

        ' Boleto generation runs only when the setting is exactly 1 and the online check passes.
        ' Apostrophes are then stripped from the movement key before it reaches frmBoletoGerar.
        If glGerarBoletoCaldaRio <> 1 Then
            Exit Sub
        End If

        If Not VerificaConexaoONLINE() Then
            Exit Sub
        End If

        byControleMovimento = Replace(byControleMovimento, "'", "")

        Dim byFormBol As New frmBoletoGerar(byControleMovimento)
        byFormBol.ShowDialog()

    End Sub

    Sub PontosFidelizacao(byControleMovimento As String, byTipo As String, Optional ByVal byListaCondPgtoUsadas as List(of CondicaoPgto) = Nothing)

        Dim mSql As String = ""
        Dim Trec As New SQLiteData.RecordsetSQLite
        Dim TrecRet As New Recordset
        Dim mSqlAux As String = ""

        If Not glUtilizaPontosFidelizacao Then
            Exit Sub
        End If

        If Not SQLiteFunctions.glON Then
            Exit Sub
        End If

        ' A type "I" call for a sale without a customer (Forcli 0) does nothing, while other types
        ' still go to the service.
        If glMovimentoForcli = 0 And byTipo = "I" Then Exit Sub

        ' The key ends up inside a string literal that is itself the value of @mInsert. Each quote
        ' is therefore written four times: the outer batch reads '''' as '' and leaves a doubled
        ' quote in the stored text, so ab'c is sent as ab''''c and stored as ab''c.
        Dim mControleSql As String = Replace(byControleMovimento, "'", "''''")

        mSql = "DECLARE @mInsert VARCHAR(max)"
        mSql = mSql & " DECLARE @mInsertCondPgto VARCHAR(max)"
        mSql = mSql & " DECLARE @mPontosCompra MONEY"
        mSql = mSql & " DECLARE @mSaldoPontos MONEY"
        mSql = mSql & " SET @mInsert = ''"
        mSql = mSql & " SET @mInsertCondPgto = ''"

        If byTipo = "I" Then
            ' Items are read from the local copy of the sale in glTblMovimento, not by
            ' byControleMovimento. Promocao is 1 when RefProduto equals PROMOCAO in any letter
            ' case, and the customer name is fetched for the receipt.
            mSqlAux = "SELECT ForCli.Nome ForCliNome, MovimentoItem.Produto, MovimentoItem.Quantidade, MovimentoItem.TotalItem, 
                    CASE WHEN UPPER(IFNULL(MovimentoItem.RefProduto, '')) = 'PROMOCAO' THEN 1 ELSE 0 END Promocao
                    FROM Movimento
                    INNER JOIN MovimentoItem ON MovimentoItem.ItemControle = Movimento.Controle                    
                    LEFT JOIN ForCli ON ForCli.Codigo = Movimento.Forcli
                    WHERE ItemControle = '" & glTblMovimento.Fields("Controle").ToString & "'"
            Trec.Open(mSqlAux, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

            Do While Not Trec.EOF
                ' Each item appends one INSERT to @mInsert. Product, quantity, total, note and
                ' flag are written unquoted, so they must be numeric text, and ''I'' becomes 'I'
                ' once the outer literal is parsed.
                mSql += " SET @mInsert = @mInsert + 'INSERT INTO #TempFidelizacao(Forcli, Produto, Quantidade, Totalitem, Nota, Promocao, Operacao, GuidOrigem) "
                mSql += " VALUES (" & glMovimentoForcli & ","
                mSql += Trec.Fields("Produto") & ","
                ' Locale-formatted decimals (quantity and total) use a comma, but SQL literals need a
                ' dot. For example, 12,50 is sent as 12.50.
                mSql += Replace(Trec.Fields("Quantidade"), ",", ".") & ","
                mSql += Replace(Trec.Fields("TotalItem"), ",", ".") & ","
                mSql += glTblMovimento.Fields("Nota") & ","
                mSql += Trec.Fields("Promocao") & ",''I'',''" & mControleSql & "'')' "
                Trec.MoveNext()
            Loop

            'CondPgto
            For Each CondPagto In byListaCondPgtoUsadas
                mSql += " SET @mInsertCondPgto = @mInsertCondPgto + 'INSERT INTO #TempFidelizacaoCP(CondPgto, ValorPago ) "
                ' Valor is a Decimal, so it is turned into culture-formatted text before the comma
                ' is swapped. For example, 35,90 becomes 35.90.
                mSql += " VALUES (" & CondPagto.Codigo & "," & Replace(CondPagto.Valor, ",", ".") & ")' "
            Next
        Else
            mSql += " SET @mInsert = @mInsert + 'INSERT INTO #TempFidelizacao(Operacao, GuidOrigem) "
            mSql += " VALUES (''E'',''" & mControleSql & "'')' "


        End If

        ' Both OUTPUT variables are read back by the SELECT in the same batch, which gives TrecRet
        ' its single result row.
        mSql += " EXEC DIVERSOS..FidelizacaoCriarPontos 0, @mInsert, @mInsertCondPgto, @mPontosCompra OUTPUT, @mSaldoPontos OUTPUT"
        mSql += " SELECT @mPontosCompra PontosCompra, @mSaldoPontos SaldoPontos"

        TrecRet.OpenService(mSql, "GerandoPontosFidelizacao", "GERAL", False, True, 0)

        If Not TrecRet.EOF And byTipo = "I" Then
            If glCommander.ValNull(TrecRet.Fields("PontosCompra"), 0) > 0 Then
                ' The item loop left Trec at EOF, so it is rewound to read ForCliNome from the
                ' first row. A receipt is printed only when the points earned are greater than
                ' zero.
                Trec.MoveFirst()
                ImprimirPontosFidelizacao(byControleMovimento, glMovimentoForcli, Trec.Fields("ForCliNome"), glCommander.ValNull(TrecRet.Fields("PontosCompra"), 0), glCommander.ValNull(TrecRet.Fields("SaldoPontos"), 0))
            End If
        End If

    End Sub

    Sub NFeVerificaRegistrosCanceladosRetaguarda()

        Dim Trec As New SQLiteData.RecordsetSQLite
        Dim TrecRet As New Recordset

        ' Only model 55 notes with a number, issued from seven days before today onward, and not
        ' already in status 3, 4, 6 or 7 locally are checked. The local query runs before the
        ' online check, so with nothing pending no connection test is made.
        Trec.Open("SELECT Controle, NotaNFE FROM MovimentoNFE WHERE ModeloNFE = 55 AND NotaNFE > 0 AND StatusCancelar NOT IN (3,4,6,7) AND DataNFE >= " & glCommander.DataPesquisaHora(DateAdd(DateInterval.Day, -7, Today)), SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

        If Trec.EOF Then
            Exit Sub
        End If

        If Not VerificaConexaoONLINE() Then
            Exit Sub
        End If

        Do While Not Trec.EOF

            Dim FoiCancelado As Boolean = False

            ' The back-office order is linked only through its Comprovantes text, which must equal
            ' the fixed phrase followed by the local Controle, together with a matching NotaNFE.
            Dim msql As String = "SELECT Movimento.Controle, MovimentoNFE.StatusCancelar
                    FROM Movimento 
                    INNER JOIN MovimentoNFE ON Movimento.Controle = MovimentoNFE.ControleOriginal AND MovimentoNFE.NotaNFE = " & Trec.Fields("NotaNFE") & "
                    WHERE Movimento.Comprovantes = 'Pedido gerado pelo CaldaRio Controle = " & Trec.Fields("Controle").ToString & "'"

            TrecRet.OpenService(msql, "Movimento", "GERAL", False, True, 0)

            ' A missing back-office record counts as cancelled just like statuses 3, 4, 6 and 7,
            ' and either case makes NFeAtualizarVisualizar refresh the local note.
            If TrecRet.EOF Then
                FoiCancelado = True
            Else
                If TrecRet.Fields("StatusCancelar") = 3 Or TrecRet.Fields("StatusCancelar") = 4 Or TrecRet.Fields("StatusCancelar") = 6 Or TrecRet.Fields("StatusCancelar") = 7 Then
                    FoiCancelado = True
                End If
            End If


            If FoiCancelado Then


                Dim byProNotaCan As New NFCe
                byProNotaCan.NFeAtualizarVisualizar(Trec.Fields("Controle").ToString, 0, False)

            End If

            Trec.MoveNext()
        Loop


    End Sub

    ''' <summary>
    ''' Finds the card registered for a TEF transaction and writes it to the title installment. It
    ''' then builds one due date per installment, stores them in LiquidacaoTemp and returns them
    ''' through the ByRef parameters. On any early exit those parameters are left as the caller set
    ''' them.
    ''' </summary>
    Public Sub TEFTrasacaoTituloLiquidacaoRetornaCodigoCartao(byTEFTranscaoControle As String, byTituloParcelaControle As Double, ByRef byRetornoCodigoCartao As Integer, ByRef byRetornoNumeroParcelas As Integer, ByRef byRetornoDatasVctoCartao As String, byLiquidacaoTempAutoNumero As String)
        Dim TRet As New Recordset
        Dim Trec As New SQLiteData.RecordsetSQLite
        Dim TrecRet As New Recordset

        Dim mSql As String

        Dim mBase As String = "CUPOMSMART"
        Dim mTentatFechar As Integer = 0
        Dim byCMDInsertTransTitulo As String = ""
        Dim byCMDUpdateTEFTransSync As String = ""
        Dim mControleSql As String = Replace(byTEFTranscaoControle, "'", "''")

        glCommander.GravarLog("TEFTrasacaoTituloLiquidacaoRetornaCodigoCartao 1", True, "", "")

        ' A numeric key means the transaction already lives in GERAL. Otherwise it is looked up in
        ' CUPOMSMART, where the routine may have to wait for it or push it there.
        If IsNumeric(byTEFTranscaoControle) Then
            mBase = "GERAL"
        End If

        TRet.OpenService("SELECT TOP 1 1 FROM GERAL..CartaoVinculoTEFTransacao", "TEFTransacao", mBase, False, True, 0)

        ' The probe returns no row when the table is missing or empty, and either case ends the
        ' routine.
        If TRet.EOF Then
            Exit Sub 'Ainda não foi criado a estrutura de integração com terminais CALDARIO
        Else
            glCommander.GravarLog("TEFTrasacaoTituloLiquidacaoRetornaCodigoCartao 2 - mBase = " & mBase & " - byTEFTranscaoControle =" & byTEFTranscaoControle, True, "", "")
            If UCase(mBase) = "CUPOMSMART" Then
                mTentatFechar = 0
                ' Polls once per second. Each miss increments the counter, and the 31st miss ends
                ' the routine without a result; between polls, any local copy of the transaction
                ' is pushed to the back office.
                Do While True
                    Thread.Sleep(1000)
                    TRet.OpenService("SELECT 1 FROM " & mBase & "..TEFTransacao  WHERE Controle = '" & mControleSql & "'", "TEFTransacao", mBase, False, True, 0)
                    If Not TRet.EOF Then
                        'Foi criado na retaguarda a transação do TEF
                        Exit Do
                    Else
                        'Na retaguarda ainda não foi criada a transação do TEF
                        mTentatFechar = mTentatFechar + 1
                        If mTentatFechar > 30 Then
                            Exit Sub
                        End If

                        'verifica se tem sync pausado
                        PausarThreads()

                        ' Waits without a time limit until ThreadsPausadas reports true.
                        ' ContinuarThreads further down resumes the threads once the push attempt
                        ' is done.
                        Do While True
                            If ThreadsPausadas() Then
                                Exit Do
                            Else
                                Thread.Sleep(500)
                            End If
                        Loop

                        'Verifica Local se existe necessidade de inserir a transação do terminal na retaguarda
                        Trec.Open("SELECT * FROM TEFTransacao WHERE Controle = '" & mControleSql & "'", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

                        If Not Trec.EOF Then
                            ' For each local row the batch reads the ControleTitulo of the
                            ' existing back-office row and deletes that row. It then reinserts the
                            ' local row with that value, so the title link survives the replace.
                            ' If no remote row exists, SELECT assigns nothing and the variable
                            ' keeps NULL or the 0 set after the previous row.
                            byCMDInsertTransTitulo = "     DECLARE @ControleTituloDestino FLOAT" & vbCrLf
                            Do While Not Trec.EOF
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "     SELECT @ControleTituloDestino = ControleTitulo FROM TEFTransacao WHERE Controle = '" & Trec.Fields("Controle") & "'" & vbCrLf
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "     IF @@ROWCOUNT <> 0 BEGIN" & vbCrLf
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "         DELETE FROM TEFTransacao WHERE Controle =  '" & Trec.Fields("Controle") & "'" & vbCrLf
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "     END" & vbCrLf
                                Trec.EndAdd()
                                ' ControleTitulo is given the variable name as its value so the
                                ' reinserted row carries the captured title key.
                                Trec.Add("ControleTitulo", "@ControleTituloDestino", SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "     INSERT INTO TEFTransacao " & Trec.Insert(True) & vbCrLf
                                ' The local rows are marked StatusSincronizacao = 1 only when
                                ' ExecuteService reports success for the remote batch.
                                byCMDUpdateTEFTransSync = byCMDUpdateTEFTransSync & "UPDATE TEFTransacao SET StatusSincronizacao = 1 WHERE Controle = '" & Trec.Fields("Controle") & "';"
                                Trec.MoveNext()
                                byCMDInsertTransTitulo = byCMDInsertTransTitulo & "     SET @ControleTituloDestino = 0" & vbCrLf
                            Loop
                        End If

                        If ExecuteService(byCMDInsertTransTitulo, "CUPOMSMART", Guid.NewGuid, False, False) Then
                            SQLiteFunctions.dbCupomLite.Execute(byCMDUpdateTEFTransSync)
                        End If

                        ContinuarThreads()


                    End If
                Loop
            End If
        End If

        glCommander.GravarLog("TEFTrasacaoTituloLiquidacaoRetornaCodigoCartao 3", True, "", "")

        ' OUTER APPLY matches a card either by the brand, modality and institution fields stored
        ' on Cartao itself or through CartaoVinculoTEFTransacao, with UNION removing duplicates.
        ' Only the first returned row is used.
        mSql = "Select Cartao.Codigo AS CodigoCartao, Cartao.DiasVctoCartao, TEFTransacao.DataPreDatado, TEFTransacao.NumeroParcelas, TEFTransacao.IntervaloDias 
                                            from " & mBase & "..TEFTransacao 
                                            OUTER APPLY (
			                                            SELECT Cartao.Codigo, Cartao.ForCli, Cartao.Nome, Cartao.TipoContas, Cartao.TipoTarifa, Cartao.Taxa, Cartao.DiasVctoCartao, Cartao.ValorMinimoTarifa,Cartao.VctoAntecipado, Cartao.Debito, Cartao.Credito
			                                            FROM GERAL..Cartao
			                                            WHERE Cartao.CodigoBandeira = TEFTransacao.CodigoBandeira
			                                            AND Cartao.NomeBandeira = TEFTransacao.NomeBandeira			
			                                            AND Cartao.CodigoModalidade = TEFTransacao.CodigoModalidade 
			                                            AND Cartao.NomeModalidade = TEFTransacao.NomeModalidade
			                                            AND Cartao.NomeInstituicao = TEFTransacao.NomeInstituicao
			                                            UNION
			                                            SELECT Cartao.Codigo, Cartao.ForCli, Cartao.Nome, Cartao.TipoContas, Cartao.TipoTarifa, Cartao.Taxa, Cartao.DiasVctoCartao, Cartao.ValorMinimoTarifa,Cartao.VctoAntecipado, Cartao.Debito, Cartao.Credito
			                                            FROM GERAL..Cartao
			                                            INNER JOIN GERAL..CartaoVinculoTEFTransacao ON CartaoVinculoTEFTransacao.CartaoCodigo = Cartao.Codigo
			                                            WHERE CartaoVinculoTEFTransacao.CodigoBandeira = TEFTransacao.CodigoBandeira
			                                            AND CartaoVinculoTEFTransacao.NomeBandeira = TEFTransacao.NomeBandeira			
			                                            AND CartaoVinculoTEFTransacao.CodigoModalidade = TEFTransacao.CodigoModalidade
			                                            AND CartaoVinculoTEFTransacao.NomeModalidade = TEFTransacao.NomeModalidade
			                                            AND CartaoVinculoTEFTransacao.NomeInstituicao = TEFTransacao.NomeInstituicao
		                                            ) AS Cartao
                                            where TEFTransacao.Controle = '" & mControleSql & "'"


        TRet.OpenService(mSql, "Cartao", "GERAL", False, True, 0)


        If Not TRet.EOF Then

            ' The following updates run only when a positive card code was matched.
            If glCommander.ValNull(TRet.Fields("CodigoCartao"), "**") > 0 Then


                ' TrecRet serves only to build the SET clause: the card code plus the date and
                ' operator fields added by AtribuirDataOperador.
                TrecRet.Add()
                TrecRet.Add("CodigoOperadoraCartao", TRet.Fields("CodigoCartao"))
                glCommander.AtribuirDataOperador(TrecRet)
                ExecuteService("update CRP0001..tituloParcelas " & TrecRet.Update(False) & " where Controle = " & byTituloParcelaControle, "CRP0001", Guid.NewGuid, False, True)

                ' A missing, non-numeric or non-positive installment count is treated as a single
                ' installment.
                Dim mNumeroParcelas As Integer = 1

                If IsNumeric(TRet.Fields("NumeroParcelas")) Then
                    If CInt(TRet.Fields("NumeroParcelas")) > 0 Then
                        mNumeroParcelas = TRet.Fields("NumeroParcelas")
                    End If
                End If

                Dim mDatasVctoCartao As String = ""
                Dim mDataVctoAux As Date = Today

                If glCommander.ValNull(TRet.Fields("DataPreDatado"), "") <> "" Then
                    ' DataPreDatado holds day in characters 1–2, month in 3–4 and year in 5–8.
                    ' These are joined with slashes and parsed by CDate under the current culture.
                    mDataVctoAux = CDate(Mid(TRet.Fields("DataPreDatado"), 1, 2) + "/" + Mid(TRet.Fields("DataPreDatado"), 3, 2) + "/" + Mid(TRet.Fields("DataPreDatado"), 5, 4))
                End If

                ' Example without a post-dated value, 3 installments and IntervaloDias 30: the
                ' dates are today +30, +60 and +90. With a post-dated value, 2 installments,
                ' IntervaloDias 0 and DiasVctoCartao 30, they are the post-dated date and that
                ' date +30.
                For byIndex = 1 To mNumeroParcelas


                    ' The empty branch keeps the post-dated date as the first due date.
                    If byIndex = 1 And glCommander.ValNull(TRet.Fields("DataPreDatado"), "") <> "" Then

                    Else
                        If IsNumeric(TRet.Fields("IntervaloDias")) Then
                            If CInt(TRet.Fields("IntervaloDias")) > 0 Then
                                mDataVctoAux = DateAdd(DateInterval.Day, CDbl(TRet.Fields("IntervaloDias")), mDataVctoAux)
                            Else
                                mDataVctoAux = DateAdd(DateInterval.Day, CDbl(TRet.Fields("DiasVctoCartao")), mDataVctoAux)
                            End If
                        Else
                            mDataVctoAux = DateAdd(DateInterval.Day, CDbl(TRet.Fields("DiasVctoCartao")), mDataVctoAux)
                        End If
                    End If


                    If mDatasVctoCartao <> "" Then
                        mDatasVctoCartao = mDatasVctoCartao & ","
                    End If
                    ' The result is a comma-separated list in dd/MM/yyyy, the same string written
                    ' to LiquidacaoTemp and returned to the caller.
                    mDatasVctoCartao = mDatasVctoCartao & Format(mDataVctoAux, "dd/MM/yyyy")
                Next


                ' Val reads the leading number of the autonumber text, so a non-numeric value
                ' becomes 0 and matches only a row with Autonumero 0.
                ExecuteService("UPDATE LiquidacaoTemp set CodigoCartao = " & TRet.Fields("CodigoCartao") & ", NumParcCartao = " & mNumeroParcelas & ", DatasVctoCartao = '" & mDatasVctoCartao & "' WHERE IDTerminal = " & glCommander.IDTerminal & " and Autonumero = " & CLng(Val(byLiquidacaoTempAutoNumero)), "CRP0001", Guid.NewGuid, False, True)

                byRetornoCodigoCartao = TRet.Fields("CodigoCartao")
                byRetornoNumeroParcelas = mNumeroParcelas
                byRetornoDatasVctoCartao = mDatasVctoCartao

            End If

        End If

    End Sub

    Public Function ZIPDescompactaBase64RetornandoXML(byZipBase64 As String) As String

        Dim bByte As Byte()

        ' Text that already starts with "<" and ends with ">" is taken as plain XML and returned
        ' unchanged, which is what ZIPCompactaXMLRetornandoBase64 produces. Anything else must be
        ' valid Base64, or FromBase64String throws.
        If Strings.Left(byZipBase64, 1) = "<" And Strings.Right(byZipBase64, 1) = ">" Then
            Return byZipBase64

        End If

        bByte = Convert.FromBase64String(byZipBase64)

        Using ms As New MemoryStream(bByte)
            Dim bOrigin As Byte()
            Using gz As New System.IO.Compression.GZipStream(ms, System.IO.Compression.CompressionMode.Decompress)

                Dim MAX_READ As Integer = 5120000
                ' A VB array bound is the upper index, so this buffer has MAX_READ + 1 bytes, and
                ' at most MAX_READ of them are filled. Decompressed data beyond 5,120,000 bytes is
                ' silently dropped.
                Dim bRedondante As Byte() = New Byte(MAX_READ) {}
                Dim bRet As Long = 0
                Dim bLidos As Integer
                Do
                    ' Reading continues at offset bRet until the stream returns 0 bytes or the
                    ' limit is reached, because one Read call may return fewer bytes than
                    ' requested.
                    bLidos = gz.Read(bRedondante, CInt(bRet), MAX_READ - CInt(bRet))
                    bRet += bLidos
                Loop While bLidos > 0 AndAlso bRet < MAX_READ

                bOrigin = bRedondante

            End Using
            Dim xmlRet As String = System.Text.Encoding.UTF8.GetString(bOrigin)
            ' The whole buffer is decoded, so the unused zero bytes after the data appear as
            ' trailing NUL characters and are trimmed.
            Return xmlRet.TrimEnd(Chr(0))
        End Using

    End Function

    Public Function ZIPCompactaXMLRetornandoBase64(byXml As String) As String

        ' Callers get the XML unchanged, and the decompressor's "<...>" pass-through accepts it
        ' again.
        Return byXml 'Retornando sem a compressão para evitar erros na tag NFe e infNFe (sequencia)

    End Function

    Sub VerificarFramework()

        Dim TRS As New Recordset

        If Not SQLiteFunctions.glON Then Exit Sub

        TRS.Add()
        ' Stores 1 or -1 from IsDotNet48OrHigherInstalled in the boolean column, on the
        ' PDVTerminal row whose Codigo is glCodigoTerminal.
        TRS.Add("Framework48", IsDotNet48OrHigherInstalled(), Recordset.TP._Boolean)
        glCommander.AtribuirDataOperador(TRS)

        ExecuteService("UPDATE PDVTerminal " & TRS.Update(False) & " WHERE Codigo = " & glCodigoTerminal, "GERAL", Guid.NewGuid, False, True)


    End Sub

    Private Function IsDotNet48OrHigherInstalled() As Integer

        ' Reads the 32-bit registry view of HKLM. A missing key, a missing Release value or a
        ' lower number all return -1.
        Using registryKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full")

            If registryKey IsNot Nothing Then

                Dim releaseKey As Object = registryKey.GetValue("Release")

                If releaseKey IsNot Nothing Then

                    If CInt(releaseKey) >= 528040 Then ' .NET Framework 4.8 ou superior
                        Return 1
                    End If

                End If

            End If

        End Using

        Return -1

    End Function

    ''' <summary>
    ''' Exibe um formulário modal de forma segura, fazendo a marshaling para o thread principal (UI) se necessário.
    ''' </summary>
    ''' <typeparam name="TForm">Tipo de formulário descendente de Form</typeparam>
    ''' <param name="factory">delegate que cria o formulário a ser exibido</param>
    ''' <returns>DialogResult retornado pelo form modal</returns>
    Public Function ExibirModal(Of TForm As Form)(factory As Func(Of TForm)) As DialogResult
        ' Tenta pegar algum form aberto para marshaling
        Dim marshalingOwner As Form = Application.OpenForms() _
        .Cast(Of Form)() _
        .FirstOrDefault()

        ' dr is assigned inside the lambda. Because Control.Invoke waits for the delegate to
        ' finish, the value is set before the Return below.
        Dim dr As DialogResult = DialogResult.None

        ' Executa no thread de UI, se necessário
        Dim uiAction As Action =
            Sub()
                ' The Using block disposes the form after ShowDialog returns, so the factory must
                ' give a new instance each time.
                Using frm As TForm = factory()
                    dr = frm.ShowDialog() ' modal bloqueante
                End Using
            End Sub

        ' The first open form is only a route to the UI thread. With no open form, the dialog runs
        ' on the calling thread.
        If marshalingOwner IsNot Nothing AndAlso marshalingOwner.InvokeRequired Then
            marshalingOwner.Invoke(uiAction) ' chamada síncrona para o UI thread
        Else
            uiAction() ' já está no UI thread
        End If

        Return dr
    End Function

End Module

''' <summary>
''' One payment condition used in a sale, as PontosFidelizacao sends it to the back office.
''' </summary>
Public Class CondicaoPgto
    ''' <summary>
    ''' Codigo is written unquoted into the VALUES list, so it must hold numeric text.
    ''' </summary>
    Public Property Codigo As String
    ''' <summary>
    ''' Valor reaches the SQL as culture-formatted text whose comma PontosFidelizacao replaces with
    ''' a dot.
    ''' </summary>
    Public Property Valor As Decimal
End Class
