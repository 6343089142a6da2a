Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports CentralCompumate.Net
Imports SQLite
Imports SQLiteData

''' <summary>
''' Keeps a point-of-sale terminal's three SQLite files in step with the central SQL Server
''' databases, which are reached through OpenService and ExecuteService. CriarBaseSQlite first
''' prepares LOCAL, which holds load history and settings. When asked to, it then builds or
''' downloads a new numbered PDV load file if the server publishes a different release, and it
''' finally prepares CUPOM, the sales file, repairing and pruning it. ConectarBaseMaisRecente then
''' opens the newest usable PDV file as dbGeralLite and attaches it to the CUPOM connection as PDV.
''' Each file keeps a Versao stamp that is compared with a private constant, and a mismatch reruns
''' its sqlite-net table creation. The public gl* fields carry terminal identity, online state and
''' the load version between these steps, so CriarBaseSQlite has to run before
''' ConectarBaseMaisRecente.
''' </summary>
Module SQLiteFunctions

    ''SQLlite Conexao
    Public dbGeralLite As New ConnectionSQLite
    ''' <summary>
    ''' Connection to CUPOM.SQlite, the sales file. ConectarBaseMaisRecente reopens it and attaches
    ''' the chosen PDV load file under the alias PDV, so statements sent through it can reach both
    ''' files.
    ''' </summary>
    Public dbCupomLite As New ConnectionSQLite
    ''' <summary>
    ''' Connection to LOCAL.SQlite, which outlives every load. It keeps the VersaoCarga history used
    ''' to pick a PDV file, a numbering table, and settings written by GravaEntradaPadraoSQLite such
    ''' as ComandaHabilitada.
    ''' </summary>
    Public dbLocalLite As New ConnectionSQLite

    ''' <summary>
    ''' Set True once CriarBaseSQliteGeral has reached the server's release query. It is set False
    ''' when the terminal lookup or that query cannot be served, and the newest local load is then
    ''' used instead.
    ''' </summary>
    Public glON As Boolean = False
    ''' <summary>
    ''' Load version whose PDV&lt;n&gt;.SQlite file is in use, where 0 means none.
    ''' CriarBaseSQliteGeral sets it to the server release or, when offline, to the newest local
    ''' load. ConectarBaseMaisRecente compares against it before switching files and leaves it at 0
    ''' when no file works.
    ''' </summary>
    Public glVersaoCarga As Integer
    ''' <summary>
    ''' Date of the chosen load, read from LOCAL's VersaoCarga when ConectarBaseMaisRecente opens
    ''' the file.
    ''' </summary>
    Public glDataVersaoCarga As Date
    ''' <summary>
    ''' UF, filial and price list of this terminal, read from PDVTerminal and Filial by registry
    ''' key. They filter the product, tax and price queries in SincronizarDados and select which
    ''' prebuilt load file is downloaded.
    ''' </summary>
    Public glUFCarga As String = ""
    Public glFilialCarga As Integer
    ''' <summary>
    ''' 0 means the terminal has not been identified yet in this run, which makes
    ''' CriarBaseSQliteGeral perform the registry-key lookup and the server structure script.
    ''' </summary>
    Public glListaPrecoCarga As Integer

    ''' <summary>
    ''' Schema stamps, each compared with the Versao row of its file: fVersaoGeral for PDV files,
    ''' fVersaoCupom for CUPOM and fVersaoLocal for LOCAL. Any difference, higher or lower, reruns
    ''' that file's table creation and rewrites the stamp, so raise the number after changing a
    ''' table class.
    ''' </summary>
    Private fVersaoGeral As Integer = 98
    Private fVersaoCupom As Integer = 68
    Private fVersaoLocal As Integer = 23
    ''' <summary>
    ''' Stamp for the server-side batch in RodarScriptAjustaEstrutura. It is stored as text under
    ''' the key VersaoBaseCupomSmart, and the batch runs whenever the stored text differs from it.
    ''' </summary>
    Private fVersaoAjustaEstrutura As Integer = 85

    ''' <summary>
    ''' Order matters. LOCAL is opened first because CriarBaseSQliteGeral reads its VersaoCarga
    ''' history and records the new version there, and CUPOM comes last. With byConexaoEntradaON
    ''' False no server step runs here and glVersaoCarga keeps its previous value.
    ''' </summary>
    Sub CriarBaseSQlite(ByVal byConexaoEntradaON As Boolean)

        CriarBaseSQliteLocal()

        If byConexaoEntradaON Then CriarBaseSQliteGeral()


        CriarBaseSQliteCupom()

    End Sub

    ''' <summary>
    ''' Points dbGeralLite at the newest PDV load file that opens and has a Versao row, trying up to
    ''' ten entries from LOCAL's VersaoCarga newest first, and attaches that file to dbCupomLite. It
    ''' returns False with byMsg filled when no candidate works. When it switches files it also sets
    ''' process-wide ServicePointManager options. It relies on CriarBaseSQliteLocal and
    ''' CriarBaseSQliteCupom having set the DataSource of both connections.
    ''' </summary>
    Public Function ConectarBaseMaisRecente(Optional ByRef byMsg As String = "") As Boolean

        Dim lRst As New RecordsetSQLite
        Dim lRstVersao As New RecordsetSQLite

        glCommander.GravarLog("ConectarBaseMaisRecente - Inicio", True, "", "")

        ' Shortcut taken when the connection reports State 1 and the first versaocarga row of the
        ' open file already holds glVersaoCarga. Nothing is reopened in that case, and the network
        ' settings at the end are not touched.
        If dbGeralLite.State = 1 Then
            lRst.Open("select * from versaocarga", dbGeralLite, True, 0, 10, 0)
            If Not lRst.EOF Then
                If lRst.Fields("Versao") = glVersaoCarga Then
                    Return True
                End If
            End If
        End If
        ' From here on glVersaoCarga ends non-zero only if a candidate is opened, checked and
        ' attached, because each failed try resets it.
        glVersaoCarga = 0
        ' Only the ten newest loads are tried, which matches CriarBaseSQliteLocal deleting the
        ' files beyond the tenth. Data is stored as yyyy/MM/dd HH:mm:ss.fff text, so descending
        ' text order is also newest first.
        lRst.Open("select * from versaocarga order by Data desc limit 10", dbLocalLite, True, 0, 10, 0)

        While Not lRst.EOF
            ' The previous file is closed and pending finalizers are run, so no leftover object
            ' still holds it while another file takes its place.
            dbGeralLite.Close()
            GC.Collect() : GC.WaitForPendingFinalizers()
            Try
                glVersaoCarga = lRst.Fields("Versao")
                glDataVersaoCarga = lRst.Fields("Data")
                ' The file name comes from the version; for example, version 42 opens
                ' <Path>\SQlite\PDV42.SQlite. A missing file falls through to the reset and the
                ' next, older entry.
                If System.IO.File.Exists(glCommander.Path & "\SQlite\PDV" & glVersaoCarga & ".SQlite") Then
                    dbGeralLite.DataSource = glCommander.Path & "\SQlite\PDV" & glVersaoCarga & ".SQlite"
                    dbGeralLite.Open(0, False, False)
                    ' A file without a Versao row is treated as unusable, and the loop moves on to
                    ' the next entry.
                    lRstVersao.Open("SELECT Versao from Versao", dbGeralLite, True, 0, 10, 0)
                    If Not lRstVersao.EOF Then
                        ' A different schema stamp reruns the table creation in structure-only
                        ' mode, which keeps the file and its rows and only adds what is missing.
                        ' The file is then restamped with fVersaoGeral.
                        If lRstVersao.Fields("Versao") <> fVersaoGeral Then
                            EstruturaSQLiteGeral(dbGeralLite, True)
                            dbGeralLite.Execute("Update Versao set Versao = " & fVersaoGeral)
                        End If
                        ' CUPOM is reopened before the ATTACH because SQLite rejects attaching a
                        ' second database under an alias that is already in use, such as PDV left
                        ' from an earlier file.
                        dbCupomLite.Close()
                        GC.Collect() : GC.WaitForPendingFinalizers()
                        dbCupomLite.Open(0, False, False)
                        dbCupomLite.Execute("attach '" & glCommander.Path & "\SQlite\PDV" & glVersaoCarga & ".SQlite' as PDV")
                        ' Leaving here skips the reset below, so glVersaoCarga and
                        ' glDataVersaoCarga keep the chosen load. Any exception in the steps above
                        ' is swallowed and leads to the reset and the next candidate.
                        Exit While
                    End If
                End If
            Catch ex As Exception
            End Try
            ' A candidate that could not be used is not the version in use.
            glVersaoCarga = 0
            lRst.MoveNext()
        End While

        ' Reached with 0 when the history is empty or none of the tried candidates could be
        ' opened, read and attached.
        If glVersaoCarga = 0 Then
            byMsg = "Não foi possível determinar uma base de dados mais recente válida."
            Return False
        End If

        ' With Expect100Continue off, HttpWebRequest-based calls send request bodies without first
        ' waiting for a 100-Continue reply.
        ServicePointManager.Expect100Continue = False
        ' The callback accepts a server certificate only when no SslPolicyErrors were reported. It
        ' replaces any callback set earlier for the whole process.
        ServicePointManager.ServerCertificateValidationCallback =
            Function(se As Object, cert As X509Certificate, chain As X509Chain, sslerror As SslPolicyErrors) sslerror = SslPolicyErrors.None

        ' FilialProtocolo reaches the load file through the ConfigRelatorio copy in
        ' SincronizarDados. Its integer is cast straight to SecurityProtocolType, so it must hold
        ' a numeric value of that enum or a combination of its flags, and 0 falls back to Tls12.
        Dim lProtocol As Integer = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "FilialProtocolo", dbGeralLite), "**")
        If lProtocol = 0 Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Else
            ServicePointManager.SecurityProtocol = CType(lProtocol, SecurityProtocolType)
        End If


        glCommander.GravarLog("ConectarBaseMaisRecente - Fim", True, "", "")
        Return True
    End Function

    ''' <summary>
    ''' Decides whether this terminal needs a new PDV load file and produces it, either by building
    ''' tables and copying rows from the server or by writing a prebuilt file downloaded from the
    ''' server. It then records the version in LOCAL and reports it to the server. On early exits
    ''' glVersaoCarga is either left unchanged (terminal not registered, no release, failed build)
    ''' or set to the newest local load (server unreachable).
    ''' </summary>
    Sub CriarBaseSQliteGeral()

        Dim lRst As New RecordsetSQLite
        Dim lRtb As New Recordset
        Dim lDBcache As New ConnectionSQLite
        Dim lCargaRetauguarda As Boolean = False

        glCommander.GravarLog("CriarBaseSQliteGeral - Inicio", True, "", "")

        '' estrutura SQlite
        lRst.Open("select versao from versaocarga order by data desc", dbLocalLite, True, 0, 10, 0)
        ' Newest load already recorded in LOCAL. It stays 0 when the history is empty, which
        ' forces a new load further down.
        Dim mVersaoLocal As Integer = 0
        If Not lRst.EOF Then mVersaoLocal = lRst.Fields("Versao")

        ' The lookup runs only while glListaPrecoCarga is 0. After a match with a non-zero
        ' ListaPreco, later calls skip both the lookup and the structure script.
        If glListaPrecoCarga = 0 Then
            Dim lChaveRegistro = BuscarRegistro()

            ' The registry key is embedded with its single quotes doubled, so a key such as AB'C
            ' is sent as 'AB''C'. The join reaches Filial in another database to get the
            ' terminal's UF. A False result from OpenService is handled as being offline.
            If OpenService(lRtb, "select PDVTerminal.Codigo, Filial.UF, PDVTerminal.Filial, PDVTerminal.ListaPreco from PDVTerminal inner join CRP0001.DBO.FILIAL as Filial on PDVTerminal.Filial = Filial.Codigo where ChaveRegistro = '" & Replace(lChaveRegistro, "'", "''") & "'", "PDVTerminal", "Geral", False, True, 12) Then
                If lRtb.EOF Then
                    glCommander.GravarLog("Chave de registro não encontrada no cadastro de terminal. Cadastre um terminal e informe a chave de registro: " & lChaveRegistro, True, "", "")
                    Exit Sub
                Else
                    glUFCarga = lRtb.Fields("UF")
                    glListaPrecoCarga = lRtb.Fields("ListaPreco")
                    glFilialCarga = lRtb.Fields("Filial")
                    glCodigoTerminal = lRtb.Fields("Codigo")
                    ' The structure script runs right after identification and before the UPDATEs
                    ' further down. Those UPDATEs write DataInicioSincronizacao and
                    ' offlinedataultimasincronizacaoCarga, which are columns that script adds when
                    ' missing.
                    RodarScriptAjustaEstrutura()
                End If
            Else
                ' Server unreachable: the terminal is marked offline and falls back to the newest
                ' local load, so ConectarBaseMaisRecente can still start from it.
                glON = False
                glVersaoCarga = mVersaoLocal
                Exit Sub
            End If
        End If

        Dim mVersao As Integer = 0
        Dim lVersaoEmLiberacao As Integer = 0
        Dim mData As Date
        ' The two tables are cross-joined, so each release row also carries Versao.Versao as
        ' VersaoEmLiberacao. With the descending order, the first row holds the highest release
        ' number and its date.
        If Not OpenService(lRtb, "Select versaoliberacaopda.Versao,versaoliberacaopda.Data,Versao.Versao as VersaoEmLiberacao From versaoliberacaopda,Versao Order By versaoliberacaopda.Versao desc", "Versao", "Pocket", False, True, 0) Then
            glON = False
            glVersaoCarga = mVersaoLocal
            Exit Sub

        End If

        ' The terminal counts as online from here, even when the steps below exit early.
        glON = True

        If Not lRtb.EOF Then
            mVersao = lRtb.Fields("versao")
            mData = lRtb.Fields("Data")
            lVersaoEmLiberacao = lRtb.Fields("VersaoEmLiberacao")
        End If

        ' A zero release number or a zero VersaoEmLiberacao, which includes an empty result,
        ' leaves the current load and glVersaoCarga untouched.
        If lVersaoEmLiberacao = 0 Or mVersao = 0 Then Exit Sub

        ' When Dado is '1', the load is downloaded as a prebuilt file instead of being built on
        ' this terminal. Any other value, a missing key or a failed query means a local build.
        If OpenService(lRtb, "Select Isnull(Dado,'') as Dado from Configrelatorio where chave = 'TerminalPDVCaldaRioCargaRetaguarda'", "Config", "Geral", False, True, 0) Then
            If Not lRtb.EOF Then
                If lRtb.Fields("Dado") = "1" Then lCargaRetauguarda = True
            End If
        End If

        ' A new load is produced when LOCAL has no history, when the release differs from the
        ' newest local load in either direction, or when the release's file is missing. For
        ' example, local 41 and server 42 builds PDV42; local 42 with PDV42.SQlite deleted
        ' rebuilds it.
        If mVersaoLocal = 0 Or mVersao = 0 Or mVersao <> mVersaoLocal Or Not System.IO.File.Exists(glCommander.Path & "\SQlite\PDV" & mVersao & ".SQlite") Then

            'Manda o PDV principal gravar a carga(possibilitando que o dispensacao aguarde principal)
            ExecuteService("UPDATE Geral.dbo.PDVTerminal SET DataInicioSincronizacao = getdate() WHERE Codigo = " & glCodigoTerminal, "GERAL", System.Guid.NewGuid(), False, False)

            ' Local build: the file for the release is deleted if present, recreated, and filled
            ' from the server by EstruturaSQLiteGeral.
            If Not lCargaRetauguarda Then

                lDBcache.DataSource = glCommander.Path & "\SQlite\PDV" & mVersao & ".SQlite"
                ' When a required table fails to copy, the partial file is removed, so the version
                ' is neither recorded nor reported and a later run tries again. glVersaoCarga
                ' keeps its earlier value.
                If Not EstruturaSQLiteGeral(lDBcache, False) Then
                    lDBcache.Close()
                    GC.Collect() : GC.WaitForPendingFinalizers()
                    If System.IO.File.Exists(lDBcache.DataSource) Then System.IO.File.Delete(lDBcache.DataSource)
                    Exit Sub
                End If
                ' The new file gets its own stamps: the schema number that ConectarBaseMaisRecente
                ' checks, plus the load version and date that its shortcut compares.
                lDBcache.Execute("insert into Versao (Versao) values (" & fVersaoGeral & ")")
                lDBcache.Execute("insert into VersaoCarga (Versao,Data) values (" & mVersao & ",'" & Format(mData, "yyyy/MM/dd HH:mm:ss.fff") & "')")
                lDBcache.Close()
                GC.Collect() : GC.WaitForPendingFinalizers()
            Else
                ' Download branch: fetches the stored load for this release, UF, filial and price
                ' list as base64 text, and TOP 1 keeps a single file when several match.
                If OpenService(lRtb, "Select top 1 ArquivoCarga from CaldaRioCarga where Versao = " & mVersao & " and UF = '" & glUFCarga & "' and Filial = " & glFilialCarga & " and ListaPreco = " & glListaPrecoCarga, "Carga", "Pocket", False, True, 0) Then
                    If Not lRtb.EOF Then
                        'grava esse arquivo de carga no PDV
                        If System.IO.File.Exists(glCommander.Path & "\SQlite\PDV" & mVersao & ".SQlite") Then System.IO.File.Delete(glCommander.Path & "\SQlite\PDV" & mVersao & ".SQlite")
                        ' The old file is deleted first, and the decoded bytes then replace it as
                        ' a whole.
                        System.IO.File.WriteAllBytes(glCommander.Path & "\SQlite\PDV" & mVersao & ".SQlite", System.Convert.FromBase64String(lRtb.Fields("ArquivoCarga")))
                    End If
                End If
            End If
            ' Deleting before inserting keeps one history row per version when the same version is
            ' loaded again, for example after its file went missing. The date text format sorts
            ' chronologically, which the "order by Data desc" queries rely on.
            dbLocalLite.Execute("delete from VersaoCarga where versao = " & mVersao)
            dbLocalLite.Execute("insert into VersaoCarga (Versao, Data) values(" & mVersao & ",'" & Format(mData, "yyyy/MM/dd HH:mm:ss.fff") & "')")

            'Atualiza offline (usado para acompanhamento)
            ExecuteService("UPDATE Geral.dbo.PDVTerminal SET OfflineDataCarga = " & glCommander.DataPesquisaHora(mData) & ", offlinedataultimasincronizacaoCarga = getdate(), OfflineVersaoCarga = " & mVersao & "  WHERE Codigo = " & glCodigoTerminal, "GERAL", System.Guid.NewGuid(), False, False)
        End If


        ' Reached both after a new load and when the newest local load already matches the release
        ' and its file exists.
        glVersaoCarga = mVersao

        glCommander.GravarLog("CriarBaseSQliteGeral - Fim", True, "", "")

    End Sub

    ''' <summary>
    ''' Opens CUPOM.SQlite and replaces it with an empty file when the integrity check fails or the
    ''' schema check throws, keeping a copy under SQlite\Copia. It then brings the tables to
    ''' fVersaoCupom and deletes rows older than a retention window. The window starts at 21 days
    ''' but moves back to the date of an old movement whose ECFStatus is below 10, and NF-e rows are
    ''' removed only up to the note just before that movement.
    ''' </summary>
    Sub CriarBaseSQliteCupom()

        Dim lRst As New RecordsetSQLite
        Dim lRtb As New Recordset
        Dim lBaseIntegra As Boolean = False

        Dim lExisteTransacaoNaBase As Boolean = False

        Dim lRst2 As RecordsetSQLite
        Dim mNota As Integer
        Dim mdias As Double

        glCommander.GravarLog("CriarBaseSQliteCupom - Inicio", True, "", "")

        ' A leftover -journal or -wal file next to the database means the last session may have
        ' stopped in the middle of a write. Only in that case is the slower integrity check run.
        If System.IO.File.Exists(glCommander.Path & "\SQlite\CUPOM.SQlite-journal") Then lExisteTransacaoNaBase = True
        If System.IO.File.Exists(glCommander.Path & "\SQlite\CUPOM.SQlite-wal") Then lExisteTransacaoNaBase = True

        dbCupomLite.DataSource = glCommander.Path & "\SQlite\CUPOM.SQlite"
        dbCupomLite.Open(0, False, False)

        glCommander.GravarLog("CriarBaseSQliteCupom - auto_vacuum - Inicio", True, "", "")
        ' SQLite applies a changed auto_vacuum only to a file without tables or after a VACUUM.
        ' With FULL in effect, pages freed by the deletes below are given back to the file system.
        dbCupomLite.Execute("PRAGMA auto_vacuum = FULL;")

        glCommander.GravarLog("CriarBaseSQliteCupom - integrity_check - Inicio", True, "", "")

        If lExisteTransacaoNaBase Then
            lRst.Open("PRAGMA integrity_check;", dbCupomLite, True, 0, 10, 0)
            If Not lRst.EOF Then
                ' integrity_check returns a single row "ok" on success and rows describing
                ' problems otherwise, so the first row alone decides.
                If lRst(0) = "ok" Then
                    lBaseIntegra = True
                End If
            End If
        Else
            lBaseIntegra = True
        End If
        ' The damaged file is copied under a GUID-based name before being deleted, so its sales
        ' can still be recovered. The reopened connection has no tables, so the version check
        ' below creates them.
        If Not lBaseIntegra Then
            glCommander.GravarLog("CriarBaseSQliteCupom - mBaseIntegra - Inicio", True, "", "")

            dbCupomLite.Close()
            GC.Collect() : GC.WaitForPendingFinalizers()

            If Not System.IO.Directory.Exists(glCommander.Path & "\SQlite\Copia") Then System.IO.Directory.CreateDirectory(glCommander.Path & "\SQlite\Copia")
            If System.IO.File.Exists(glCommander.Path & "\SQlite\CUPOM.SQlite") Then System.IO.File.Copy(glCommander.Path & "\SQlite\CUPOM.SQlite", glCommander.Path & "\SQlite\Copia\CUPOM " & System.Guid.NewGuid.ToString & ".SQlite", True)

            If System.IO.File.Exists(dbCupomLite.DataSource) Then System.IO.File.Delete(dbCupomLite.DataSource)
            dbCupomLite.Open(0, False, False)
        End If

        Try

            ' A missing Versao table, an empty Versao table and a different stamp all lead to
            ' EstruturaSQLiteCupom. That method adds tables and columns in place and restamps the
            ' file.
            lRst.Open("SELECT name FROM sqlite_master WHERE type='table' AND name='Versao'", dbCupomLite, True, 0, 10, 0)
            If lRst.EOF Then
                '' estrutura SQlite VAZIA
                EstruturaSQLiteCupom()
            Else

                lRst.Open("SELECT Versao from Versao", dbCupomLite, True, 0, 10, 0)
                If lRst.EOF Then
                    EstruturaSQLiteCupom()
                Else
                    If lRst.Fields("Versao") <> fVersaoCupom Then
                        EstruturaSQLiteCupom()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any error during the schema check, such as a file that is not a database, is handled
            ' like a failed integrity check: the file is backed up and deleted, and the tables are
            ' then created directly.
            glCommander.GravarLog("CriarBaseSQliteCupom - Problema base CUPOM, base sendo recriada", True, "", "")

            dbCupomLite.Close()
            GC.Collect() : GC.WaitForPendingFinalizers()
            If Not System.IO.Directory.Exists(glCommander.Path & "\SQlite\Copia") Then System.IO.Directory.CreateDirectory(glCommander.Path & "\SQlite\Copia")
            If System.IO.File.Exists(glCommander.Path & "\SQlite\CUPOM.SQlite") Then System.IO.File.Copy(glCommander.Path & "\SQlite\CUPOM.SQlite", glCommander.Path & "\SQlite\Copia\CUPOM " & System.Guid.NewGuid.ToString & ".SQlite", True)
            If System.IO.File.Exists(dbCupomLite.DataSource) Then System.IO.File.Delete(dbCupomLite.DataSource)
            dbCupomLite.Open(0, False, False)
            EstruturaSQLiteCupom()
        End Try

        glCommander.GravarLog("CriarBaseSQliteCupom - max(NotaNFE)", True, "", "")

        lRst2 = New RecordsetSQLite
        mNota = 0
        ' mdias is a negative day offset, and the cutoff is Today.AddDays(mdias), which starts at
        ' 21 days back.
        mdias = -21

        ' Highest NF-e note among rows last changed before the cutoff; notes up to it are
        ' candidates for deletion.
        lRst2.Open("select max(NotaNFE) as NotaNFE from MovimentoNFE where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)), dbCupomLite, True, 0, 10, 0)
        If Not lRst2.EOF Then
            mNota = glCommander.ValNull(lRst2.Fields("NotaNFE"), "**")
            glCommander.GravarLog("CriarBaseSQliteCupom - max(NotaNFE) mNota: " & mNota, True, "", "")
        End If

        ' Looks for the lowest note up to that maximum that is older than the cutoff and still has
        ' ECFStatus below 10. Such a movement must survive the pruning.
        lRst2.Open("SELECT Nota, Data FROM Movimento WHERE Nota <= " & mNota & " AND ECFStatus < 10 AND DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)) & " ORDER BY Nota LIMIT 1", dbCupomLite, True, 0, 10, 0)
        If Not lRst2.EOF Then
            ' NF-e deletion then stops just below it. For example, with a maximum of 500 and note
            ' 480 found, notes up to 479 are removed.
            mNota = glCommander.ValNull(lRst2.Fields("Nota"), "**") - 1

            ' If that movement's Data lies before the cutoff, the cutoff moves back to that date.
            ' With Data 30 days ago, DateDiff gives -30, and the deletes below only remove rows
            ' changed more than 30 days ago.
            If Today.AddDays(mdias) > lRst2.Fields("Data") Then mdias = DateDiff(DateInterval.Day, Today, lRst2.Fields("Data"))
        End If

        glCommander.GravarLog("CriarBaseSQliteCupom - DELETE", True, "", "")

        ' The deletes run inside one transaction and are committed together at the end. Every
        ' table except MovimentoNFe is cut by DataAlt against the same cutoff.
        dbCupomLite.BeginTrans()

        ' A note bound of 0 skips NF-e deletion entirely; this happens, for example, when the kept
        ' movement is note 1.
        If mNota > 0 Then dbCupomLite.Execute("Delete from MovimentoNFe where NotaNFE <= " & mNota)

        dbCupomLite.Execute("Delete from Movimento where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoItem where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoSacola where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from LogCompumate where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoItemExcluido where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoCondicaoPgto where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoTexto where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from Autenticacao where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from NFeStatusServico where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from NFE where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from MovimentoParcelas where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from FechamentoCaixaResumo where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from TEFTransacao where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.Execute("Delete from Impressao where DataAlt < " & glCommander.DataPesquisa(Today.AddDays(mdias)))
        dbCupomLite.CommitTrans()

        glCommander.GravarLog("CriarBaseSQliteCupom - FIM", True, "", "")

    End Sub

    ''' <summary>
    ''' Opens LOCAL.SQlite and adds its tables when the Versao stamp is missing or differs from
    ''' fVersaoLocal. It then removes PDV load files beyond the ten newest recorded loads.
    ''' </summary>
    Sub CriarBaseSQliteLocal()

        Dim lRst As New RecordsetSQLite

        glCommander.GravarLog("CriarBaseSQliteLocal - Inicio", True, "", "")

        dbLocalLite.DataSource = glCommander.Path & "\SQlite\LOCAL.SQlite"
        dbLocalLite.Open(0, False, False)
        ' A new or emptied LOCAL file has no Versao table, which is the first of the three cases
        ' that lead to EstruturaSQLiteLocal.
        lRst.Open("SELECT name FROM sqlite_master WHERE type='table' AND name='Versao'", dbLocalLite, True, 0, 10, 0)
        If lRst.EOF Then
            '' estrutura SQlite VAZIA
            EstruturaSQLiteLocal()
        Else
            lRst.Open("SELECT Versao from Versao", dbLocalLite, True, 0, 10, 0)
            If lRst.EOF Then
                EstruturaSQLiteLocal()
            Else
                If lRst.Fields("Versao") <> fVersaoLocal Then
                    EstruturaSQLiteLocal()
                End If
            End If
        End If

        Dim i As Integer = 0
        ' Entries are walked newest first. From the eleventh on, the matching PDV<n>.SQlite file
        ' is deleted but the history row stays, so ConectarBaseMaisRecente, which looks at the ten
        ' newest entries, is not offered those versions.
        lRst.Open("select * from versaocarga order by Data desc ", dbLocalLite, True, 0, 10, 0)
        While Not lRst.EOF
            i = i + 1
            If i > 10 Then
                If System.IO.File.Exists(glCommander.Path & "\SQlite\PDV" & lRst.Fields("Versao") & ".SQlite") Then System.IO.File.Delete(glCommander.Path & "\SQlite\PDV" & lRst.Fields("Versao") & ".SQlite")
            End If
            lRst.MoveNext()
        End While

        glCommander.GravarLog("CriarBaseSQliteLocal - FIM", True, "", "")

    End Sub

    ''' <summary>
    ''' Copies what a PDV load needs from the server databases into byDB, table by table through
    ''' SincronizarTabela, plus flag entries written with GravaEntradaPadraoSQLite. It returns False
    ''' as soon as a required table fails, and CriarBaseSQliteGeral then discards the file. The
    ''' ConvenioPlaca copy is the one whose result is ignored. It uses glCodigoTerminal and
    ''' glUFCarga, and refreshes glFilialCarga and glListaPrecoCarga before the product queries.
    ''' </summary>
    Private Function SincronizarDados(ByVal byDB As ConnectionSQLite) As Boolean

        Dim lRtb As New Recordset
        Dim lSelect As String
        ' SQL list text for NomeLista IN (...). Both search-list queries use it, so items are
        ' copied only for the lists that are copied.
        Dim lTabelasComParametro As String = "'cep', 'cidade', 'livpaises', 'CONVENIOBANCO', 'PORTADOR', 'Filial', 'OPERADOR', 'Tipo', 'Vendedor', 'Forcli', 'CALDARIOPRODUTO', 'Transportadora'"
        ' Extra ConfigRelatorio keys copied besides the prefix matches. The text is pasted into IN
        ' (...), so each entry must remain a quoted string separated by commas; a repeated key
        ' does no harm in an IN list.
        Dim lConfigs As String = "'TipoCupomFiscalCancelado', 'VerificarNotasComProblemaAPartirDaData65CUPOM', 'ConfiguracoesFechamentoCaixaPDV', 'ConfiguracoesFechamentoCaixaPDVVenda', 'NotaSaidaFormatacaoCodigoProdutoNFE', 'NotaSaidaEANNaoEnviar', 'NotaSaidaFormatacaoCodigoProdutoNFE', 'LINK COMPUMATECLIENTE', 'EmpresaImprimirImpostoLei_12.741', 'frmChequesObrigatorioEmitente', 'ChequesChequesCliente', 'frmChequesFocoValor', 'DiasMultaPorAtraso', 'DiasMulta', 'DiasCarenciaJuro', 'TitulochkVincularComCheque', 'ExtratoClienteDATAINICIAL', 'PDVchkIncluirNaoImpressos', 'PrincipalNaoMostrarMensagensCobranca', 'SENHA BD', 'FilialProtocolo', 'FechamentoComandaCondPgtoCortesia', 'NOTASAIDAImprimirValorLiquidoItem', 'ListaPesquisaLikeAtivo', 'TIPOTROCO', 'TIPOPGTODINHEIRO', 'TIPOBAIXAVALECREDITO', 'ExtratoClientechkJuntarComprovanteNaoFiscalConformeDataPgto', 'LiquidarBoletoInformadoSemRetorno', 'PedidoLojasOutraFilial', 'LiquidacaochkNaoSugerirPgto', 'ExtratoClienteTarifaCartaoLiquidacao', 'LiquidacaoMultiplaDeTitulos', 'PromocoesVerificaCPFJaUsouPromocao', 'FilialOcultarDescontoItensNFCe', 'NOTASAIDAImprimirValorLiquidoItemDESCONTOTOTAL', 'HabilitadoCartaoVinculoTEFTransacao', 'CaldaRioAdicionarCamposReformaTributaria', 'ValeCreditoDiasValidade', 'ValeCreditoModoVctoNovoVale'"
        Dim lConsiderarPisCofins As Boolean = False

        ' With the server entry at "1", PIS/COFINS data comes from ProdutoFilial and the CST
        ' tables; otherwise it comes from ProdutoPisCofins in the Pocket database. The flag
        ' switches two column blocks and the joins of the product query together.
        If Trim(BuscaEntradaPadraoService("RodouPisCofinsAplicaNoProduto")) = "1" Then lConsiderarPisCofins = True

        ' Pasted raw into NOT IN (...), so the entry must already be valid SQL list text such as
        ' 3,7. An empty entry adds no filter.
        Dim lnaoEnviarProdutosCategoria As String = Trim(BuscaEntradaPadraoService("TerminalPDVCaldaRioNaoEnviarProdutosCategoria"))

        ' adição de campo para diferenciação de filial das aliquotas
        Dim lSincronizarAliquotaFilial As Boolean = False
        ' COL_LENGTH returns NULL when the column is absent and its length in bytes otherwise, so
        ' a positive value means Aliquota has FilialAliq.
        If OpenService(lRtb, "SELECT COL_LENGTH('Geral.dbo.Aliquota', 'FilialAliq') AS Tamanho", "ExisteCampo", "GERAL", False, True, 0) Then
            If Not lRtb.EOF Then
                If glCommander.ValNull(lRtb.Fields("Tamanho"), "**") > 0 Then lSincronizarAliquotaFilial = True
            End If
        End If

        Dim lTabelaANP As Boolean = False
        ' Any returned row means TabelaANP exists. The product query then adds three ANP columns
        ' and the matching join.
        If OpenService(lRtb, "SELECT b.Name AS 'Coluna' FROM sys.tables A JOIN sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'TabelaANP'", "ExisteTabela", "GERAL", False, True, 0) Then
            If Not lRtb.EOF Then lTabelaANP = True
        End If
        glCommander.GravarLog("SincronizarDados - Inicio", True, "", "")

        ' Each copy aborts the whole load when it fails. Order matters only where a later query
        ' embeds globals refreshed in between.
        If Not SincronizarTabela("Operador", "Select Codigo,Nome,Senha, Vendedor, Inativo, Permitir, DescontoMaximo, Super, Gerente, ContaCorrente From Operador", "Geral", byDB) Then Return False
        ' Rows are chosen by key prefix plus the explicit key list. FilialProtocolo, which
        ' ConectarBaseMaisRecente reads later, reaches the load file through this copy.
        If Not SincronizarTabela("ConfigRelatorio", "SELECT Chave, Dado 
                                                FROM ConfigRelatorio 
                                                WHERE Chave LIKE 'TerminalPDV%' 
                                                OR Chave LIKE 'OrdemImpressaoItensNFE%'
                                                OR Chave LIKE 'CresceVendas%'
                                                OR Chave IN (" & lConfigs & ")", "Geral", byDB) Then Return False
        ' All terminals are copied, not only this one, since the query has no WHERE clause.
        If Not SincronizarTabela("PDVTerminal", "SELECT Codigo, Filial, Nome, Protocolo, LogoPrincipal, Tema, PastaImagensPDVFechado, PortaSerial, ListaPreco,  ImprimirCarne, LayoutCarne, ImpressoraNaoFiscal,
                                             TEFBanrisul, TEFBanrisulVias, TEFSicredi, TEFSicrediVias, TEFDiscado, TEFDiscadoVias, TEFDedicado, TEFDedicadoIP,TEFDedicadoCodigoEmpresa,
                                             TEFDedicadoIdentificacaoTerminal,MontagemDescricaoProduto, Arredondamento, ImprimirComprovantePgto, ViasComprovantePgto, SerieCRP, UsarPinpad, PinpadModelo,
                                             PortaSerialPinpad, PortaSerialPinpadVelocidade, PortaSerialPinpadParidade, PortaSerialPinpadBitsDados, PortaSerialPinpadBitsParada, 
                                             PortaSerialPinpadControleFluxo, UsarLeitorBarrasSerial, PortaSerialLeitor, PortaSerialLeitorVelocidade, PortaSerialLeitorParidade, 
                                             PortaSerialLeitorBitsDados, PortaSerialLeitorBitsParada, PortaSerialLeitorControleFluxo, DigitosProdutoBalanca, UsarBalancaPDV, 
                                             BalancaModelo, PortaSerialBalanca, PortaSerialBalancaVelocidade, PortaSerialBalancaParidade, PortaSerialBalancaBitsDados, PortaSerialBalancaBitsParada, 
                                             PortaSerialBalancaControleFluxo, UsarGaveta, AbrirGavetaFinalVenda, GavetaNaoAcoplada, ImprimirCodigoOperadorCupom, ImprimirNomeOperadorCupom, 
                                             ImprimirMensagem, MensagemCupom,ResolucaoTela, AjustarResolucaoTela, Alterado, AvancoPapel, TecladoModelo, BalancaDivisao, BaseGravacao, ViasComprovanteCompra,
                                             AtivarGuilhotina, NFCeNota,    NFCeSerie, NFCeEstado,  NFCeDataEstado,NFCeAmbiente, NFCeVersao, host,hostUltimoAcesso,ComprovanteCompraTexto,PDA, Inativo, 
                                             Agrupador,AvancoPapelNaoFiscal, ConexaoPadrao, TipoImpressaoNFCe, OFFLineDataCarga, OFFLineDataUltimaSincronizacao, ChaveRegistro, InverterLadoItens, 
                                             SelfCheckout, UsarBalancaPDVSelfCheckout, BalancaModeloSelfCheckout, PortaSerialBalancaSelfCheckout, PortaSerialBalancaVelocidadeSelfCheckout, 
                                             PortaSerialBalancaParidadeSelfCheckout, PortaSerialBalancaBitsDadosSelfCheckout, PortaSerialBalancaBitsParadaSelfCheckout, 
                                             PortaSerialBalancaControleFluxoSelfCheckout, DigitosProdutoBalancaSelfCheckout, BalancaDivisaoSelfCheckout,
                                             UsarPosteIdentificacao, PortaSerialPoste, TEFCNPJAutomacao, TEFDedicadoPorta, TEFAdmUsuario, TEFAdmSenha, 
                                             SelfCheckoutLogoIniciarVendas, PermiteFinalizarVendaPosteriormente, TipoImpressaoBoleto
                                             FROM pdvterminal ", "Geral", byDB) Then Return False


        ' Price list and filial are re-read for this terminal's code because the product,
        ' fiscal-rule and price queries embed them. A failed query aborts the load, and a missing
        ' row keeps the previous values.
        If Not OpenService(lRtb, "SELECT ListaPreco, Filial FROM PDVTerminal WHERE Codigo = " & glCodigoTerminal, "PDVTerminal", "GERAL", False, True, 0) Then Return False
        If Not lRtb.EOF Then
            glListaPrecoCarga = lRtb.Fields("ListaPreco")
            glFilialCarga = lRtb.Fields("Filial")
        End If

        ' The item query repeats the same list filter through a subquery, so items arrive only for
        ' lists that are copied.
        If Not SincronizarTabela("ListaPesquisa", "SELECT Codigo, NomeLista, Titulo, Base, Tabela,[FROM],[WHERE],WhereParam,Observacao,[ORDER],PesquisarPor,ListaGrande, FROMSQL,NDigitosPesquisa, [GROUP] 
                                               FROM ListaPesquisa
                                               WHERE NomeLista IN (" & lTabelasComParametro & ")", "Geral", byDB) Then Return False
        If Not SincronizarTabela("ListaPesquisaItem", "SELECT CodigoLista, Campo,Descricao,Numero, Decimais, Tamanho,Ordem 
                                                   FROM ListaPesquisaItem
                                                    WHERE CodigoLista IN (SELECT Codigo FROM ListaPesquisa WHERE NomeLista IN (" & lTabelasComParametro & "))", "Geral", byDB) Then Return False

        ' Read from CRP0001. The LEFT JOIN on Empresa.Codigo > 0 pairs each filial with every
        ' company row that has a positive code. SubtrairICMSBasePisCofins takes the filial's sales
        ' flag when it is 1, and otherwise the value stored for operation code '5102'.
        If Not SincronizarTabela("Filial", "SELECT (SELECT CodTipoES FROM GERAL..OperacoesFiscais WHERE UPPER(Codigo) = '5949X') AS CodTipoES5949X, " &
                            "case when SubtrairICMSBasePisCofinsVendas = 1 then SubtrairICMSBasePisCofinsVendas else (select SubtrairICMSBasePisCofins from geral.dbo.operacoesfiscais  where codigo = '5102') end as SubtrairICMSBasePisCofins,  " &
                            "Filial.Pis, Filial.Cofins, Filial.Codigo, Filial.Nome, Filial.RazaoSocial, Filial.Endereco, Filial.Bairro, Filial.Cidade, Filial.CodigoCidade, Filial.CEP, Filial.UF, " &
                            "Filial.Fone, Filial.Fax, Filial.Documento, Filial.TipoDocumento, Filial.IE, Filial.Inativo, Filial.TipoEmpresa, Filial.NumeroEndereco, Filial.CodPais, Filial.IM, Filial.CNAE, " &
                            "Filial.CNAENome, Filial.Enquadramento, Filial.CodTexto, Filial.CodigoRegimeTributario, Filial.HorarioVerao, Filial.CertificadoBase64, Filial.CertificadoSenha, Filial.NFCeTokenID, " &
                            "Filial.NFCeToken, Filial.FusoHorario, Filial.CodigoServico, Filial.LogoBase64, Empresa.TaxaJuroMensal, Empresa.MultaPorAtraso, " &
                            "CaldaRioLogoTelaBase64, CaldaRioCor, CaldaRioCorItens, Filial.NaoCalculaIPI, Empresa.TipoEmpresaConfiguracao, ConfiguracaoCSTPIS, UsarNFE, SerieNFE, Filial.NFCeQRCodeVersao, Filial.CBS, Filial.RamoAtividadeFilial from Filial " &
                            "LEFT JOIN GERAL..Empresa ON Empresa.Codigo > 0", "CRP0001", byDB) Then Return False

        ' Customers are joined to ForcliAux so auxiliary columns such as TipoDescontoSocial arrive
        ' in the same row. Customers without an aux row get NULL in those columns.
        If Not SincronizarTabela("Forcli", "Select [Codigo], [Nome], [RazaoSocial], [Tipo], [Endereco]," &
                                            "[NumeroEndereco],[EnderecoComplemento], [Bairro], [Cidade], [CodigoCidade], [CEP], [UF], [DDDFone], [Fone], [Email], [Documento], " &
                                            "[TipoDocumento], [RG], [IE], [Convenio], [LimiteCredito], [CodPais], [Inativo], [ClassificacaoICMS], [Observacoes], " &
                                            "[DataRevisaoCadastro], [DiaDoVcto], [BloquearVenda], [Senha], [PermiteDescontoPrecoPromocional], ForcliAux.TipoDescontoSocial, Forcli.NFeNFCeValorUnitarioLiquido, ForcliAux.MesRefVcto, Forcli.Grupo, ForCliAux.ForcliToleranciaAtraso, Forcli.DataNasc from Forcli " &
                                            "LEFT JOIN ForcliAux ON Forcli.Codigo = ForcliAux.Forcli", "GERAL", byDB) Then Return False

        If Not SincronizarTabela("ForcliAutorizados", "Select Codigo, Nome, Parentesco, Documento, DataNasc, DataCadastro, Forcli  from ForcliAutorizados", "GERAL", byDB) Then Return False

        ' The product SELECT is assembled in pieces because the PIS/COFINS source and the ANP
        ' columns depend on the flags read above. Each piece has to end with a comma so the next
        ' piece continues the column list.
        lSelect = "SELECT
                Produto.Codigo, 
                Produto.Nome,
                Produto.Unidade,
                Produto.CombustivelLubrificante,
                Produto.Vasilhame, 
                Produto.ValorAdicional, 
                Produto.NaoPermitirDesconto, 
                Produto.Inativo,
                Produto.BalancaTipo,
                Produto.Categoria,
                ProdutoFilial.CustoReposicao, 
                ProdutoFilial.CustoCompraInformado,
                ProdutoFilial.CustoCompra, 
                ProdutoFilial.CustoMedio,
                TabelaNCMIBPT.ImportadoFederal, 
                TabelaNCMIBPT.NacionalFederal, 
                TabelaNCMIBPT.Estadual, 
                TabelaNCMIBPT.Municipal, 
                TabelaNCMIBPT.Chave AS ChaveIBPT, 
                Produto.NCM, 
                Produto.OrigemICMS, "

        ' TempAliquota is the single rate row chosen further down. Situation 51 is rewritten: a
        ' row with AliqVendaIntegral 18 and AliqVenda 12 is synced as situation 0, AliqVenda 18
        ' and IndiceReducao 1.
        lSelect = lSelect & " TempAliquota.Codigo as CodigoAliquota,                
                case when TempAliquota.SituacaoTributaria = 51 then 0 else TempAliquota.SituacaoTributaria end as SituacaoTributaria,  
                TempAliquota.SituacaoTributariaSIMPLES,
                TempAliquota.Tributario,
                TempAliquota.AliqVendaIntegral,
                case when TempAliquota.SituacaoTributaria = 51 then TempAliquota.AliqVendaIntegral else TempAliquota.AliqVenda end as AliqVenda,  
                case when TempAliquota.SituacaoTributaria = 51 then 1 else TempAliquota.IndiceReducao end as IndiceReducao,
                TempAliquota.PercIcmsInterno AS PercICMSInternoUFREGIAO,"
        If lConsiderarPisCofins Then
            lSelect = lSelect & "
                ProdutoFilial.PIS,
                ProdutoFilial.COFINS,
                Produto.ClassificacaoPIS, 
                Produto.ClassificacaoCOFINS,"
        Else
            lSelect = lSelect & "
                ProdutoPisCofins.PIS,
                ProdutoPisCofins.COFINS,
                ProdutoPisCofins.CSTPis as ClassificacaoPIS,
                ProdutoPisCofins.CSTCofins as ClassificacaoCOFINS,"
        End If
        lSelect = lSelect & "
                ProdutoFilial.PisValorUnidade,
                ProdutoFilial.CofinsValorUnidade,
                Produto.QtdePorUnidade, 
                LivNCMUF.PercFundoPobreza,
                LivNCMUF.ICMS AS  PercICMSNCMUF,                
                ProdutoFilial.PercICMSefet,
                ProdutoFilial.PercRedICMSefet,
                Produto.CodigoCest,
                ISNULL(Produto.FatorConversaoTrib,0) as FatorConversaoTrib,
                ISNULL(Produto.UnidadeTrib,'') as UnidadeTrib,
                GrupoProduto.Nome AS GrupoNome, 
                Produto.TipoProduto,
                Produto.Grupo,
                Produto.Referencia,
                Produto.Fornecedor,
                Produto.ToleranciaInf,
                Produto.ToleranciaSup,"
        If lConsiderarPisCofins Then
            lSelect = lSelect & "
                TabelaCSTPis.CalculaPIS, 
                TabelaCSTCofins.CalculaCofins,"
        Else
            lSelect = lSelect & "
                ProdutoPisCofins.CalculaPIS,
                ProdutoPisCofins.CalculaCofins,"
        End If
        lSelect = lSelect & "
                Produto.GrupoPreco,
                ISNULL(ProdutoAux.VendaComBarra,0) as VendaComBarra,
                Produto.Ipi,
                Produto.IpiUnidade,
                Produto.EXPrecoVenda,
                Produto.PesoBruto,
                QtdMinVenda,
                QtdMaxVenda,
                PlataformaMinVenda,
                PlataformaMaxVenda,
                BalancaTara.Tara AS BalancaTara_Tara"
        ' The ANP columns are added only when the table exists, and the join is added further down
        ' under the same flag.
        If lTabelaANP Then
            lSelect = lSelect & ", CodigoCombustivelAnp AS TabelaANPCodigoCombustivelAnp,
                    TabelaANP.CodigoANP AS TabelaANPCodigoANP,
                    TabelaANP.Descricao AS TabelaANPDescricao"
        End If
        lSelect = lSelect & ", Produto.pFundoReserva,"

        lSelect = lSelect & " Produto.Texto,"

        ' CreditoST is non-zero only when the filial's SubtrairSTcompraBasePisCofinsVendas is 1.
        ' It is then the ST of one ProdutoCreditoST row for this product and filial with positive
        ' ST and positive current quantity, or 0 when no such row exists.
        lSelect = lSelect & " CASE WHEN ISNULL(Filial.SubtrairSTcompraBasePisCofinsVendas,0) = 1 THEN ISNULL((SELECT TOP 1 ProdutoCreditoST.ST FROM Geral..ProdutoCreditoST WHERE ProdutoCreditoST.Filial = ProdutoFilial.Filial AND ProdutoCreditoST.Produto = Produto.Codigo AND ProdutoCreditoST.ST > 0 AND ProdutoCreditoST.QuantidadeAtual > 0),0) ELSE 0 END AS CreditoST,"

        lSelect = lSelect & " ProdutoUnidade.QtdMultiploVenda, ProdutoUnidade.PlataformaQtdMultiplo, ProdutoAux.ReceitaAgronomica, "

        ' CST06Tributado is "SIM" for products with COFINS classification 6 whose NCM is not
        ' listed under that LivNCMRegra rule, and an empty string for every other product.
        lSelect = lSelect & " ISNULL((SELECT 'SIM' WHERE Produto.ClassificacaoCOFINS = 6 and Produto.NCM NOT IN (SELECT NCM FROM LivNCMRegra WHERE Regra = 'Exceções IN 2.305, de 2025(CST 06 PIS/COFINS)' )),'') AS CST06Tributado"

        lSelect = lSelect & " FROM PRODUTO 
                  INNER JOIN PRODUTOFILIAL ON PRODUTO.CODIGO = PRODUTOFILIAL.PRODUTO"
        If lConsiderarPisCofins Then
            lSelect = lSelect & " LEFT JOIN TabelaCSTPis ON TabelaCSTPis.Codigo =  Produto.ClassificacaoPIS 
			          LEFT JOIN TabelaCSTCofins ON TabelaCSTCofins.Codigo =  Produto.ClassificacaoCOFINS"
        Else
            lSelect = lSelect & " LEFT JOIN Pocket.dbo.ProdutoPisCofins as  ProdutoPisCofins ON Produto.Codigo =  ProdutoPisCofins.Produto"
        End If
        If lTabelaANP Then
            lSelect = lSelect & " LEFT JOIN TabelaANP ON Produto.CodigoCombustivelAnp = TabelaANP.Codigo"
        End If
        ' The IBPT join splits the NCM: its first eight characters must equal Codigo and
        ' characters 9 to 10 must equal EX. So "1234567801" matches code "12345678" with EX "01",
        ' and an eight-character NCM matches an empty EX. The rate subquery keeps rows for this
        ' filial or filial 0 and prefers classification 1, then lower classifications, then the
        ' filial-specific row over the generic one.
        lSelect = lSelect & "
                LEFT JOIN LivNCMUF ON LivNCMUF.NCM = Produto.NCM AND PRODUTO.NCM <> '' AND LivNCMUF.UF = '" & glUFCarga & "' 
                LEFT JOIN TabelaNCMIBPT AS TabelaNCMIBPT ON LEFT(Produto.NCM,8) = TabelaNCMIBPT.Codigo AND TabelaNCMIBPT.UF = '" & glUFCarga & "' AND TabelaNCMIBPT.EX = substring(Produto.NCM,9,2) 
                LEFT JOIN GrupoProduto AS GrupoProduto ON Produto.Grupo = GrupoProduto.Codigo
				LEFT JOIN PRODUTOAUX ON PRODUTO.CODIGO = PRODUTOAUX.Produto
                LEFT JOIN BalancaTara ON Produto.BalancaTara = BalancaTara.Codigo
                LEFT JOIN CRP0001..Filial ON ProdutoFilial.Filial = Filial.Codigo
                OUTER APPLY (SELECT TOP 1  QtdMinVenda, QtdMaxVenda, QtdMultiploVenda, PlataformaMinVenda, PlataformaMaxVenda, PlataformaQtdMultiplo FROM ProdutoUnidade WHERE ProdutoUnidade.Produto = Produto.Codigo AND Produto.Unidade = ProdutoUnidade.UN ORDER BY ProdutoUnidade.Quantidade) AS ProdutoUnidade
                
                /*order by da aliquota vai priorizar a classificacao para CONSUMIDOR FINAL*/
                /*Fulano 08.07.2025 - Adicionado AND para pegar aliquota conforme filial configurada*/
		        OUTER APPLY (Select top 1 Aliquota.*, UFRegiao.PercIcmsInterno from Aliquota 
                             INNER JOIN UFRegiao ON Aliquota.Regiao = UFRegiao.Regiao AND UFRegiao.Estado = '" & glUFCarga & "' 
                             where Aliquota.Codigo = Produto.Aliq 
                             AND (Aliquota.FilialAliq = " & glFilialCarga & " OR Aliquota.FilialAliq = 0) 
                             order by case when Aliquota.ClassificacaoAliquota = 1 then 'a' else 'b' end, Aliquota.ClassificacaoAliquota, Aliquota.FilialAliq DESC) as TempAliquota

                WHERE lTrim(rTrim(Produto.Nome)) <> '' AND FILIAL = " & glFilialCarga

        If lnaoEnviarProdutosCategoria <> "" Then lSelect = lSelect & " AND Produto.Categoria NOT IN (" & lnaoEnviarProdutosCategoria & ")"

        ' Tributario is tested in WHERE, so products without a matching rate row have NULL there
        ' and are left out, together with rows marked "S".
        lSelect = lSelect & "
                AND Produto.Inativo = 0
                AND TempAliquota.Tributario <> 'S'
                ORDER BY PRODUTO.CODIGO "
        If Not SincronizarTabela("Produto", lSelect, "GERAL", byDB) Then Return False

        '      INCLUSAO DE REGRA FISCAL

        If Not SincronizarTabela("ProdutoRegraFiscal", "select ProdutoRegraFiscal.Produto, ProdutoRegraFiscal.Filial, ProdutoRegraFiscal.CodigoRegra, ProdutoRegraFiscal.Tributo, " &
                                 "ProdutoRegraFiscal.CST, ProdutoRegraFiscal.ClassTrib, ProdutoRegraFiscal.pAliq, ProdutoRegraFiscal.pRed, ProdutoRegraFiscal.TipoAliq, ProdutoRegraFiscal.pRed_IBS_Trib, " &
                                 "ProdutoRegraFiscal.pRed_CBS_Trib, ProdutoRegraFiscal.indMono, ProdutoRegraFiscal.indMonoReten, ProdutoRegraFiscal.indMonoRet, " &
                                 "ProdutoRegraFiscal.indMonoDif, ProdutoRegraFiscal.BaseCalc, TabelaCST_IBS_CBS.ind_gDif, TabelaCST_IBS_CBS.ind_gIBSCBS, ClassificacaoTrib from POCKET..ProdutoRegraFiscal inner join Produto on Produto.codigo = ProdutoRegraFiscal.Produto " &
                                 "LEFT JOIN GERAL..TabelaCST_IBS_CBS ON TabelaCST_IBS_CBS.Codigo = ProdutoRegraFiscal.CST " &
                                 "where Produto.Inativo = 0 AND ProdutoRegraFiscal.Filial = " & glFilialCarga, "GERAL", byDB) Then Return False

        ' Prices are what TabelaListaPreco returns for the terminal's list and today's date. They
        ' are joined to ProdutoUnidade on product and unit to get each unit's quantity.
        If Not SincronizarTabela("ListaPreco", "select Tabela.Produto, Tabela.UN, Tabela.Preco, ProdutoUnidade.Quantidade, Lista, ListaOrigem, Tabela.FimValidade, PorcentagemToleranciaUnitaria from TabelaListaPreco(" & glListaPrecoCarga &
                                 ",'" & Format(Date.Today, "yyyy/MM/dd") & "',0,0) as Tabela " &
                                 " inner Join ProdutoUnidade as ProdutoUnidade on ProdutoUnidade.Produto = Tabela.Produto And Tabela.Un = ProdutoUnidade.Un", "POCKET", byDB) Then Return False

        ' Barcodes are copied only for active products, and they are ordered by barcode.
        If Not SincronizarTabela("ProdutoBarra", "select ProdutoBarra.Barra, ProdutoBarra.Produto, ProdutoBarra.Quantidade, ProdutoBarra.UnidadeBarra, ProdutoBarra.IgnorarNFe from ProdutoBarra inner join Produto on Produto.codigo = ProdutoBarra.Produto where Produto.Inativo = 0 order by ProdutoBarra.Barra", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("OperacoesFiscaisVinculo", "select CFOPOrigem,	TipoProduto, CFOPVinculada from OperacoesFiscaisVinculo", "GERAL", byDB) Then Return False


        If Not SincronizarTabela("Convenio", "Select [Codigo], [Nome], [PercDesconto], [ComprovanteComProdutos] from Convenio", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("ConvenioDesconto", "Select [Convenio], [Tipo], [Grupo], [Produto], [Desconto], [ValorProduto] from ConvenioDesconto", "GERAL", byDB) Then Return False

        If Not SincronizarTabela("CondicoesPgto", "Select CondicoesPgto.Codigo, CondicoesPgto.Nome, CondicoesPgto.IndiceFormaPgto, CondicoesPgto.ExibirNoPDV, CondicoesPgto.Parcelas, 
                CondicoesPgto.Dias1, CondicoesPgto.Dias2, CondicoesPgto.Dias3, CondicoesPgto.Dias4, CondicoesPgto.Dias5, CondicoesPgto.Dias6, CondicoesPgto.Dias7, CondicoesPgto.Dias8, 
                CondicoesPgto.Dias9, CondicoesPgto.Dias10, CondicoesPgto.TipoContas, CondicoesPgto.TipoContasJuroFin, CondicoesPgto.NaoImpJuroFinECF, CondicoesPgto.ImpComprovAprazo, 
                CondicoesPgto.ImpComprovAprazoComProdutos, CondicoesPgto.ImpCarne, CondicoesPgto.CDCI, CondicoesPgto.IndiceNFe, CondicoesPgto.JuroPrecoVenda, CondicoesPgto.TipoCartao, 
                TipoContasGeral.Nome AS TipoContasNome, TipoContasGeral.TipoAcao AS TipoContasAcao, TipoContasGeral.Grupo AS TipoContasGrupo, PDVTeclaAtalho, CondicoesPgto.ValorAdicionalParcela,
                TipoContasGeral.ImprimeBoleto, CondicoesPgto.PDVOrdem, ConvenioBanco.CertificadoBase64 AS PixCertificadoBase64, ConvenioBanco.CertificadoSenha AS PixCertificadoSenha, 
                ChaveMaster AS PixClientID, CobOnlineChave5 AS PixClientSecret, CobOnlineChave3 AS PixChavePix, Portador.Banco AS PixBanco, CondicoesPgto.TipoFinanciamento, CondicoesPgto.Indice,
                CondicoesPgto.TipoJuroFinanceiro, CondicoesPgto.ValorMinParcelamento, CondicoesPgto.TipoValorMinimo
                FROM CondicoesPgto 
                LEFT JOIN TipoContasGeral ON CondicoesPgto.TipoContas = TipoContasGeral.Codigo
                LEFT JOIN Portador ON CondicoesPgto.TIPOCONTASPortador = Portador.Codigo
                LEFT JOIN ConvenioBanco ON Portador.Codigo = ConvenioBanco.Banco AND ConvenioBanco.Tipo = 2 AND ConvenioBanco.Inativo = 0
            ", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("CondicoesPgtoValidacao", "Select [Guid], [CondicoesPgtoCodigo], [Campo], [Codigo] from CondicoesPgtoValidacao", "GERAL", byDB) Then Return False

        ' Only active sellers are copied.
        If Not SincronizarTabela("Vendedor", "Select [Codigo], [Nome], [Inativo] from Vendedor WHERE Inativo = 0", "GERAL", byDB) Then Return False

        If Not SincronizarTabela("Cidade", "Select [Codigo], [Nome], [CodigoMunicipioFOL], [UF], [IBSMun] from Cidade", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("LivPaises", "Select [Codigo], [Nome] from LivPaises", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("UfRegiao", "Select [Estado], [Regiao], [CodigoIBGE], [IBSUF] from UfRegiao", "GERAL", byDB) Then Return False

        If Not SincronizarTabela("SacolaEconomica", "select Descricao,	Produto, Unidade, Quantidade, Preco from SacolaEconomica", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("ProdutoUF", "select Controle, Produto,UF,CodigoBeneficioFiscal,CSTBenef  from ProdutoUF", "GERAL", byDB) Then Return False
        ' A differentiated price is copied while the server clock lies between InicioValidade and
        ' FimValidade plus 7199 minutes, so a price whose validity ended yesterday is still
        ' carried into the file.
        If Not SincronizarTabela("ProdutoPrecoDiferenciado", "select Controle, Produto, ListaPreco, Quantidade, Valor, PercDesconto, InicioValidade, FimValidade, Unidade, AbrangerGrupoPreco from ProdutoPrecoDiferenciado WHERE GETDATE() BETWEEN InicioValidade AND DATEADD(MINUTE, 7199, FimValidade)", "GERAL", byDB) Then Return False

        ' Images are copied only when the registry value SincronizarImagens converts to True. The
        ' default "False" skips both the table copy and the file download.
        If GetSetting("Compumate", "CaldaRio", "SincronizarImagens", "False") Then
            If Not SincronizarTabela("ProdutoArquivo", "select Produto as Codigo, Arquivo, Item " &
                                 "From  " &
                                 " Produto " &
                                 " OUTER APPLY(select top 1 Produto, Arquivo, Tipo, Item from ProdutoArquivo where ProdutoArquivo.Produto = Produto.Codigo and arquivo <> '' order by item) as ProdutoArquivo " &
                                 " where produto.inativo = 0 and tipo = 0  ", "GERAL", byDB) Then Return False
            SincronizarImagens()
        End If

        ' Each of these DIVERSOS tables is copied only when SYSOBJECTS lists it. A failed
        ' existence query skips the table instead of failing the load.
        If OpenService(lRtb, "SELECT name FROM SYSOBJECTS AS TABELA WHERE name = 'ProdutoScanntech'", "ProdutoScanntech", "DIVERSOS", False, False, 0) Then
            If Not lRtb.EOF Then
                If Not SincronizarTabela("ProdutoScanntech", "SELECT Controle, Identificador, Titulo, Descricao, Tipo, Autor, CondicaoQuantidade, CondicaoNome, CondicaoBarra, BeneficioQuantidade, BeneficioNome, BeneficioBarra, Preco, Desconto, Paga, DataInicio, DataFim, LimitePromocao, SomenteClienteCadastrado, CondicaoPgto FROM ProdutoScanntech WHERE GETDATE() BETWEEN DataInicio AND DataFim", "DIVERSOS", byDB) Then Return False
            End If
        End If

        If OpenService(lRtb, "SELECT name FROM SYSOBJECTS AS TABELA WHERE name = 'ScanntechFormaPgto'", "ScanntechFormaPgto", "DIVERSOS", False, False, 0) Then
            If Not lRtb.EOF Then
                If Not SincronizarTabela("ScanntechFormaPgto", "SELECT Controle, Identificador, Descricao, CodigoTipoPago, CodigoTarjeta, CodigoMoeda, Bins FROM ScanntechFormaPgto", "DIVERSOS", byDB) Then Return False
            End If
        End If

        If OpenService(lRtb, "SELECT name FROM SYSOBJECTS AS TABELA WHERE name = 'ScanntechFormaPgtoBins'", "ScanntechFormaPgtoBins", "DIVERSOS", False, False, 0) Then
            If Not lRtb.EOF Then
                If Not SincronizarTabela("ScanntechFormaPgtoBins", "SELECT Controle, ItemControle, Bin FROM ScanntechFormaPgtoBins", "DIVERSOS", byDB) Then Return False
            End If
        End If

        ' A failed ConvenioPlaca copy does not stop the load, and EstruturaSQLiteGeral likewise
        ' ignores a failure while creating that table.
        If OpenService(lRtb, "SELECT name FROM SYSOBJECTS AS TABELA WHERE name = 'ConvenioPlaca'", "ConvenioPlaca", "GERAL", False, False, 0) Then
            If Not lRtb.EOF Then
                SincronizarTabela("ConvenioPlaca", "SELECT Controle, Convenio, Placa, NomeCliente, ModeloMarca, Cor, AnoFabricacao, AnoModelo FROM ConvenioPlaca ", "GERAL", byDB)
            End If
        End If

        If Not SincronizarTabela("TEFAutorizadoraCNPJ", "select Controle, CodigoAutorizadora, CNPJ from TEFAutorizadoraCNPJ", "GERAL", byDB) Then Return False

        ' ComandaHabilitada goes to LOCAL rather than to the load file, so it survives switching
        ' loads. It is 1 when the modules table lists module 86 or 92 for the filial's document, 0
        ' when it lists neither, and unchanged when the query fails.
        If OpenService(lRtb, "SELECT TOP 1 1 FROM CompumateModulosContrato INNER JOIN CRP0001..Filial AS Filial ON CompumateModulosContrato.Documento = Filial.Documento WHERE CompumateModulosContrato.Modulo IN (86,92) AND Filial.Codigo = " & glFilialCarga, "CompumateModulosContrato", "GERAL", False, False, 0) Then
            If Not lRtb.EOF Then
                GravaEntradaPadraoSQLite(glCommander, "ComandaHabilitada", 1, dbLocalLite, 0)
            Else
                GravaEntradaPadraoSQLite(glCommander, "ComandaHabilitada", 0, dbLocalLite, 0)
            End If

        End If

        ' Each flag is written as 0 first and raised to 1 only when the module query finds a row,
        ' so the key exists in the file even when the query fails.
        GravaEntradaPadraoSQLite(glCommander, "TerminalPDVImprimirNFCePosteriormente", 0, byDB, 0)
        If OpenService(lRtb, "SELECT TOP 1 1 FROM CompumateModulosContrato INNER JOIN CRP0001..Filial AS Filial ON CompumateModulosContrato.Documento = Filial.Documento WHERE CompumateModulosContrato.Modulo = 91 AND Filial.Codigo = " & glFilialCarga, "CompumateModulosContrato", "GERAL", False, False, 0) Then
            If Not lRtb.EOF Then
                GravaEntradaPadraoSQLite(glCommander, "TerminalPDVImprimirNFCePosteriormente", 1, byDB, 0)
            End If
        End If

        GravaEntradaPadraoSQLite(glCommander, "TerminalPDVInformarDadosTEFnaNFCe", 0, byDB, 0)
        If OpenService(lRtb, "SELECT TOP 1 1 FROM CompumateModulosContrato INNER JOIN CRP0001..Filial AS Filial ON CompumateModulosContrato.Documento = Filial.Documento WHERE CompumateModulosContrato.Modulo = 164 AND Filial.Codigo = " & glFilialCarga, "CompumateModulosContrato", "GERAL", False, False, 0) Then
            If Not lRtb.EOF Then
                GravaEntradaPadraoSQLite(glCommander, "TerminalPDVInformarDadosTEFnaNFCe", 1, byDB, 0)
            End If
        End If

        ' Only active carriers are copied, while Motivo and Textos are copied whole.
        If Not SincronizarTabela("Transportadora", "SELECT Codigo, Nome, RazaoSocial, Endereco, NumeroEndereco, EnderecoComplemento, Bairro, Cidade, CodigoCidade, CEP, UF, Fone, Email, Documento, TipoDocumento, RG, IE, TipoFretePadrao, DataAlt, OperadorAlt, DataTransmissao FROM Transportadora WHERE Inativo = 0", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("Motivo", "SELECT Codigo, Nome, Tipo, DataAlt, OperadorAlt, DataTransmissao FROM Motivo", "GERAL", byDB) Then Return False
        If Not SincronizarTabela("Textos", "SELECT Codigo, Nome FROM Textos", "GERAL", byDB) Then Return False

        GravaEntradaPadraoSQLite(glCommander, "TerminalPDVUtilizaPontosFidelizacao", 0, byDB, 0)
        GravaEntradaPadraoSQLite(glCommander, "TerminalPDVImprimeComprovantePontosFidelizacao", 0, byDB, 0)

        ' Loyalty points are switched on when a FidelizacaoConfig row has positive Pontos and
        ' Valor. That row's ImprimeComprovante then sets the receipt flag.
        If OpenService(lRtb, "SELECT TOP 1 ImprimeComprovante FROM FidelizacaoConfig WHERE Pontos > 0 AND Valor > 0", "FidelizacaoConfig", "DIVERSOS", False, False, 0) Then
            If Not lRtb.EOF Then
                GravaEntradaPadraoSQLite(glCommander, "TerminalPDVUtilizaPontosFidelizacao", 1, byDB, 0)
                GravaEntradaPadraoSQLite(glCommander, "TerminalPDVImprimeComprovantePontosFidelizacao", glCommander.ValNull(lRtb.Fields("ImprimeComprovante"), "0"), byDB, 0)
            End If
        End If

        glCommander.GravarLog("SincronizarDados - Fim", True, "", "")

        Return True

    End Function

    ''' <summary>
    ''' Downloads the thumbnail (tn_ prefix) of each active product's first image into
    ''' &lt;Path&gt;\ProdutoArquivo, reading through glServico from the folder configured on the
    ''' server. Files already present are not fetched again, and once a date has been saved the
    ''' query is limited to images changed since then.
    ''' </summary>
    Private Sub SincronizarImagens()

        Dim lRtb As New Recordset
        Dim lSelect As String
        Dim lCaminhoRemoto = BuscaEntradaPadraoService("TerminalPDVCaminhoPastaCompumateServidor")
        ' Date of the last run, kept in the registry under the same section as SincronizarImagens;
        ' it is empty on first use.
        Dim lDataSincronizacao = GetSetting("Compumate", "CaldaRio", "DataSincronizacao", "")

        lSelect = "select Produto as Codigo, Arquivo, Item " &
                    "From  " &
                    "Produto " &
                    " OUTER APPLY(select top 1 Produto, Arquivo, Tipo, Item, DataAlt from ProdutoArquivo where ProdutoArquivo.Produto = Produto.Codigo and arquivo <> '' order by item) as ProdutoArquivo " &
                    " where produto.inativo = 0 and tipo = 0  "
        ' The comparison is >= the saved day, so images changed on that same day are checked
        ' again. The IsDate test keeps an empty or garbled value from adding a filter.
        If IsDate(lDataSincronizacao) Then
            lSelect = lSelect & " and produtoarquivo.dataalt >= '" & Format(CDate(lDataSincronizacao), "yyyy/MM/dd") & "'"
        End If
        If OpenService(lRtb, lSelect, "ProdutoArquivo", "Geral", False, False, 0) Then

            If Not System.IO.Directory.Exists(glCommander.Path & "\ProdutoArquivo") Then System.IO.Directory.CreateDirectory(glCommander.Path & "\ProdutoArquivo")
            While Not lRtb.EOF

                ' The presence of the local file is the only test, so an image changed under the
                ' same file name is not fetched again.
                If Not System.IO.File.Exists(glCommander.Path & "\ProdutoArquivo\tn_" & lRtb.Fields("Arquivo")) Then
                    Try
                        ' A failed download is logged and the loop continues with the next
                        ' product.
                        Dim lBuffer As Byte() = glServico.ReadAllBytes(glUsr, glPwd, lCaminhoRemoto & "\sinc\ProdutoArquivo\tn_" & lRtb.Fields("Arquivo"))
                        System.IO.File.WriteAllBytes(glCommander.Path & "\ProdutoArquivo\tn_" & lRtb.Fields("Arquivo"), lBuffer)
                    Catch ex As Exception
                        glCommander.GravarLog("Erro carregando imagens: " & ex.Message, True, "", "")
                    End Try

                End If
                lRtb.MoveNext()
            End While
        End If
        ' Today's date becomes the lower bound for the next run's DataAlt filter.
        SaveSetting("Compumate", "CaldaRio", "DataSincronizacao", Date.Today)

    End Sub

    ''' <summary>
    ''' Runs bySelect on the server database byBase and appends each returned row to byTabela in
    ''' byDB, all within one SQLite transaction. Each statement is "insert into &lt;table&gt; "
    ''' followed by the text the recordset's Insert(False) builds for the current row. It returns
    ''' False when the server query fails or an insert throws.
    ''' </summary>
    Private Function SincronizarTabela(ByVal byTabela As String, ByVal bySelect As String, ByVal byBase As String, ByVal byDB As ConnectionSQLite) As Boolean

        Dim lRtb As New Recordset
        Dim lInsertSQLite As String = ""

        glCommander.GravarLog("SincronizarTabela - OpenService: " & byTabela, True, "", "")
        ' Nothing is written to SQLite when the server query fails.
        If Not OpenService(lRtb, bySelect, byTabela, byBase, False, True, 0) Then Return False

        glCommander.GravarLog("SincronizarTabela - insert SQLLite: " & byTabela, True, "", "")

        ' Wrapping the table in one transaction avoids a separate commit for each single-row
        ' insert.
        byDB.BeginTrans()
        Try
            While Not lRtb.EOF
                lRtb.EndAdd()
                lInsertSQLite = "insert into " & byTabela & " " & lRtb.Insert(False)

                byDB.Execute(lInsertSQLite)
                lRtb.MoveNext()
            End While
        Catch ex As Exception
            ' On an insert error the recordset is marked finished, the rows inserted so far are
            ' committed, and False tells the caller to stop.
            glCommander.GravarLog("Erro SincronizarTabela: " & ex.Message.ToString & "- Tabela: " & byTabela, True, "", "")

            lRtb.EOF = True
            byDB.CommitTrans()
            Return False
        End Try
        byDB.CommitTrans()
        Return True

    End Function

    ''' <summary>
    ''' Creates the PDV load tables in byDB's file with sqlite-net, whose CreateTable creates
    ''' missing tables and adds missing columns to existing ones. With bySomenteEstrutura False the
    ''' file is deleted first and then filled by SincronizarDados, and the result is False if that
    ''' fails. With True the data is kept and only the structure is updated. byDB is reopened before
    ''' the method returns.
    ''' </summary>
    Private Function EstruturaSQLiteGeral(ByVal byDB As ConnectionSQLite, Optional ByVal bySomenteEstrutura As Boolean = False) As Boolean

        Dim lReturn = False

        ' The wrapper connection is closed and pending finalizers are run, so the file is not held
        ' open while it is deleted or opened by the second connection below.
        byDB.Close()
        GC.Collect() : GC.WaitForPendingFinalizers()
        If Not bySomenteEstrutura Then
            If System.IO.File.Exists(byDB.DataSource) Then System.IO.File.Delete(byDB.DataSource)
        End If
        Dim conn As SQLiteConnection = New SQLiteConnection(byDB.DataSource, False)
        conn.CreateTable(Of Operador)()
        conn.CreateTable(Of ConfigRelatorio)()
        conn.CreateTable(Of PDVTerminal)()
        conn.CreateTable(Of ListaPesquisa)()
        conn.CreateTable(Of ListaPesquisaItem)()
        conn.CreateTable(Of Filial)()
        conn.CreateTable(Of Forcli)()
        conn.CreateTable(Of ForcliAutorizados)()
        conn.CreateTable(Of Produto)()
        conn.CreateTable(Of ProdutoScanntech)()
        conn.CreateTable(Of ScanntechFormaPgto)()
        conn.CreateTable(Of ScanntechFormaPgtoBins)()
        conn.CreateTable(Of ProdutoRegraFiscal)()
        conn.CreateTable(Of ListaPreco)()
        conn.CreateTable(Of ProdutoBarra)()
        conn.CreateTable(Of OperacoesFiscaisVinculo)()
        conn.CreateTable(Of Convenio)()
        conn.CreateTable(Of ConvenioDesconto)()
        ' A failure creating ConvenioPlaca is ignored, so the remaining tables are still created.
        Try
            conn.CreateTable(Of ConvenioPlaca)()
        Catch ex As Exception
        End Try

        conn.CreateTable(Of CondicoesPgto)()
        conn.CreateTable(Of CondicoesPgtoValidacao)()

        conn.CreateTable(Of Vendedor)()

        conn.CreateTable(Of Cidade)()
        conn.CreateTable(Of LivPaises)()
        conn.CreateTable(Of UfRegiao)()

        conn.CreateTable(Of SacolaEconomica)()
        conn.CreateTable(Of ProdutoUF)()
        conn.CreateTable(Of ProdutoPrecoDiferenciado)()

        ' Versao and VersaoCarga are created empty, and CriarBaseSQliteGeral writes their rows
        ' into a new file.
        conn.CreateTable(Of Versao)()
        conn.CreateTable(Of VersaoCarga)()

        conn.CreateTable(Of ProdutoArquivo)()
        conn.CreateTable(Of TEFAutorizadoraCNPJ)()
        conn.CreateTable(Of Transportadora)()
        conn.CreateTable(Of Motivo)()
        conn.CreateTable(Of Textos)()
        conn.Close()
        conn.Dispose()
        GC.Collect() : GC.WaitForPendingFinalizers()

        byDB.Open(0, False, False)
        If Not bySomenteEstrutura Then
            If Not SincronizarDados(byDB) Then
                Exit Function
            End If
        End If
        lReturn = True
        Return lReturn

    End Function

    ''' <summary>
    ''' Adds LOCAL's tables without deleting the file, so load history and settings survive a schema
    ''' change. Versao is then rewritten to hold exactly one row with fVersaoLocal.
    ''' </summary>
    Private Sub EstruturaSQLiteLocal()

        dbLocalLite.Close()
        GC.Collect() : GC.WaitForPendingFinalizers()
        Dim lConn As SQLiteConnection = New SQLiteConnection(dbLocalLite.DataSource, False)
        lConn.CreateTable(Of Versao)()
        lConn.CreateTable(Of VersaoCarga)()
        lConn.CreateTable(Of Numeracao)()
        lConn.CreateTable(Of ConfigRelatorio)()
        lConn.Close()
        lConn.Dispose()
        GC.Collect() : GC.WaitForPendingFinalizers()

        dbLocalLite.Open(0, False, False)
        dbLocalLite.Execute("delete from versao; insert into Versao (Versao) values (" & fVersaoLocal & ")")
    End Sub

    ''' <summary>
    ''' Creates or extends CUPOM's tables in place, so stored sales remain, and resets Versao to the
    ''' single stamp fVersaoCupom. dbCupomLite is closed first and is open again when the method
    ''' returns.
    ''' </summary>
    Private Sub EstruturaSQLiteCupom()

        dbCupomLite.Close()
        GC.Collect() : GC.WaitForPendingFinalizers()

        glCommander.GravarLog("EstruturaSQLiteCupom - Inicio", True, "", "")

        Dim lConn As SQLiteConnection = New SQLiteConnection(dbCupomLite.DataSource, False)
        lConn.CreateTable(Of Versao)()
        lConn.CreateTable(Of MovimentoNFe)()
        lConn.CreateTable(Of Movimento)()
        lConn.CreateTable(Of MovimentoTributo)()
        lConn.CreateTable(Of MovimentoItem)()
        lConn.CreateTable(Of MovimentoItemTributo)()
        lConn.CreateTable(Of MovimentoSacola)()
        lConn.CreateTable(Of LogCompumate)()

        lConn.CreateTable(Of MovimentoItemExcluido)()
        lConn.CreateTable(Of MovimentoCondicaoPgto)()
        lConn.CreateTable(Of MovimentoTexto)()
        lConn.CreateTable(Of Autenticacao)()
        lConn.CreateTable(Of NFeStatusServico)()
        lConn.CreateTable(Of NFE)()
        lConn.CreateTable(Of MovimentoParcelas)()
        lConn.CreateTable(Of TempFechamentoCaixa)()
        lConn.CreateTable(Of TempFechamentoCaixaCupons)()
        lConn.CreateTable(Of TempContadorCedulas)()
        lConn.CreateTable(Of TempCobrancaCompumate)()
        lConn.CreateTable(Of TempComandaBrinde)()
        lConn.CreateTable(Of FechamentoCaixaResumo)()
        lConn.CreateTable(Of TEFTransacao)()
        lConn.CreateTable(Of Impressao)()
        lConn.CreateTable(Of TempDescontoCompumate)()
        dbCupomLite.Open(0, False, False)
        dbCupomLite.Execute("Delete from Versao; insert into Versao (Versao) values (" & fVersaoCupom & ")")


    End Sub
    ''' <summary>
    ''' Sends one T-SQL batch to the server that adds missing columns and tables across several
    ''' databases. The batch checks the VersaoBaseCupomSmart entry itself, does nothing when it
    ''' matches, and stores the new stamp at its end. Most changes are guarded by COL_LENGTH or
    ''' sys.tables lookups, so a rerun skips what exists; the ALTER COLUMN statements, however,
    ''' execute every time the block runs.
    ''' </summary>
    Sub RodarScriptAjustaEstrutura()

        Dim lRtb As New Recordset

        ' @VERSAO is fVersaoAjustaEstrutura as text, and the block runs whenever the stored text
        ' differs, so stored "84" against 85 runs the block and then stores "85". New steps go
        ' inside BEGIN…END together with a raised constant, otherwise terminals already at the
        ' current number skip them.
        Dim QuerySincronizarScriptEstrutura As String = "
            DECLARE @DADO  nvarchar(10)
            DECLARE @VERSAO nvarchar(10)
            SET @DADO = ''
            SET @VERSAO = '" & fVersaoAjustaEstrutura & "'
            select @DADO = ISNULL(DADO,'') from geral.dbo.configrelatorio where chave = 'VersaoBaseCupomSmart'
            IF @DADO <> @VERSAO
            BEGIN
	            
                IF COL_LENGTH('MovimentoNFE', 'StatusSincronizacao') IS NULL  ALTER TABLE MovimentoNFE ADD StatusSincronizacao tinyint NULL
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'offlinedataultimasincronizacaoCarga') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD offlinedataultimasincronizacaoCarga datetime NULL

                IF COL_LENGTH('Movimento', 'ValorOutros') IS NULL  ALTER TABLE Movimento ADD ValorOutros money NULL
                IF COL_LENGTH('MovimentoItem', 'ValorOutrosItem') IS NULL  ALTER TABLE MovimentoItem ADD ValorOutrosItem money NULL

                IF COL_LENGTH('MovimentoItem', 'ControleOrigemItem') IS NULL  ALTER TABLE MovimentoItem ADD ControleOrigemItem VARCHAR(36) NULL
                IF COL_LENGTH('MovimentoSacola', 'Controle') IS NULL BEGIN
                    CREATE TABLE [dbo].[MovimentoSacola](
	                    [Controle] [varchar](36) NOT NULL PRIMARY KEY,
	                    [MovimentoControle] [uniqueidentifier],
	                    [Sacola] [varchar](50),
	                    [Qtde] [smallint],
	                    [DataAlt] [datetime],
	                    [OperadorAlt] [int],
	                    [DataTransmissao] [datetime],
	                    [id] [float])
                    ALTER TABLE [dbo].[MovimentoSacola]  WITH CHECK ADD  CONSTRAINT [FK_MovimentoSacola_Movimento] FOREIGN KEY([MovimentoControle]) REFERENCES [dbo].[Movimento] ([Controle]) ON UPDATE CASCADE ON DELETE CASCADE
                END

                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'DataInicioSincronizacao') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD DataInicioSincronizacao datetime NULL

                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'DataPrimeroCupomComProblema') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD DataPrimeroCupomComProblema datetime NULL

                IF COL_LENGTH('Geral.dbo.ComandaTeleEntrega', 'StatusPedido') IS NULL  ALTER TABLE Geral.dbo.ComandaTeleEntrega ADD StatusPedido tinyint default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'CresceVendas') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD CresceVendas tinyint default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'DocumentoDesconto') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD DocumentoDesconto varchar(18) NULL

                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'Transportadora') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD Transportadora smallint NULL

                IF COL_LENGTH('DIVERSOS.dbo.ProdutoScanntech', 'SomenteClienteCadastrado') IS NULL  ALTER TABLE DIVERSOS.dbo.ProdutoScanntech ADD SomenteClienteCadastrado tinyint default(0)

                IF COL_LENGTH('Geral.dbo.ComandaVemBuscar', 'ValorAdiantamento') IS NULL  ALTER TABLE Geral.dbo.ComandaVemBuscar ADD ValorAdiantamento money default(0)

                IF COL_LENGTH('Geral.dbo.ComandaVemBuscar', 'Cliente') IS NULL  ALTER TABLE Geral.dbo.ComandaVemBuscar ADD Cliente int default(0)

                IF COL_LENGTH('Geral.dbo.ComandaVemBuscar', 'FormaPgtoAdiantamento') IS NULL  ALTER TABLE Geral.dbo.ComandaVemBuscar ADD FormaPgtoAdiantamento int default(0)

                IF COL_LENGTH('Geral.dbo.ComandaVemBuscar', 'Endereco') IS NULL  ALTER TABLE Geral.dbo.ComandaVemBuscar ADD Endereco int default(0)

                IF COL_LENGTH('Geral.dbo.ConvenioPlaca', 'Convenio') IS NOT NULL  BEGIN
		            IF COL_LENGTH('Geral.dbo.ConvenioPlaca', 'AnoFabicacao') IS NOT NULL  BEGIN
		                exec  sp_rename 'ConvenioPlaca.AnoFabicacao', 'AnoFabricacao', 'COLUMN'
	                END
                END
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'PostoPlaca') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD PostoPlaca varchar(10) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'PostoKm') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD PostoKm varchar(10) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'PostoFrota') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD PostoFrota varchar(10) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'PostoMotorista') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD PostoMotorista varchar(50) default('')

                IF COL_LENGTH('Geral.dbo.ConvenioPlaca', 'Convenio') IS NULL BEGIN
                    CREATE TABLE [GERAL].[dbo].[ConvenioPlaca](
                        [Controle] [float] Not NULL PRIMARY KEY,
                        [Convenio] [smallint] Not NULL,
                        [Placa] [nchar](8) Not NULL,
                        [NomeCliente] [varchar](100) NULL,
                        [ModeloMarca] [varchar](50) NULL,
                        [Cor] [varchar](30) NULL,
                        [AnoFabricacao] [int] NULL,
                        [AnoModelo] [int] NULL,
                        [DataAlt] [datetime] NULL,
                        [OperadorAlt] [int] NULL,
                        [DataTransmissao] [datetime] NULL,
                        [id] [float] NULL)
                END ELSE BEGIN
                    IF COL_LENGTH('Geral.dbo.ConvenioPlaca', 'Controle') IS NULL BEGIN  
                        ALTER TABLE Geral.dbo.ConvenioPlaca ADD Controle float default(0) Not NULL 
                        ALTER TABLE GERAL.dbo.ConvenioPlaca ADD CONSTRAINT PK_ConvenioPlaca PRIMARY KEY CLUSTERED (Controle)
		            END   
                END

                IF COL_LENGTH('GERAL.dbo.ComandaCancelada', 'OrigemExclusao') IS NULL  ALTER TABLE GERAL.dbo.ComandaCancelada ADD OrigemExclusao varchar(20) default('')

                IF COL_LENGTH('GERAL.dbo.ProdutoUnidade', 'PorcentagemToleranciaUnitaria') IS NULL  ALTER TABLE GERAL.dbo.ProdutoUnidade ADD PorcentagemToleranciaUnitaria money NULL
                IF COL_LENGTH('POCKET.dbo.ProdutoUnidade', 'PorcentagemToleranciaUnitaria') IS NULL  ALTER TABLE POCKET.dbo.ProdutoUnidade ADD PorcentagemToleranciaUnitaria money NULL
                
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'SelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD SelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'UsarBalancaPDVSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD UsarBalancaPDVSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'BalancaModeloSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD BalancaModeloSelfCheckout varchar(50) default('')
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaSelfCheckout varchar(10) default('')
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaVelocidadeSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaVelocidadeSelfCheckout int default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaParidadeSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaParidadeSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaBitsDadosSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaBitsDadosSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaBitsParadaSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaBitsParadaSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialBalancaControleFluxoSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialBalancaControleFluxoSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'DigitosProdutoBalancaSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD DigitosProdutoBalancaSelfCheckout tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'BalancaDivisaoSelfCheckout') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD BalancaDivisaoSelfCheckout int default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'UsarPosteIdentificacao') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD UsarPosteIdentificacao tinyint default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PortaSerialPoste') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PortaSerialPoste varchar(10) default('')

                IF COL_LENGTH('GERAL.dbo.ComandaTransferencia', 'MesaOrigem') IS NULL ALTER TABLE GERAL.dbo.ComandaTransferencia ADD MesaOrigem float default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'CNPJCredenciadoraNFCe') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD CNPJCredenciadoraNFCe varchar(50) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'BandeiraNFCe') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD BandeiraNFCe varchar(50) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'NumeroAutorizacaoNFCe') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD NumeroAutorizacaoNFCe varchar(50) default('')

                IF COL_LENGTH('Geral.dbo.TEFAutorizadoraCNPJ', 'Controle') IS NULL BEGIN
                    CREATE TABLE [GERAL].[dbo].[TEFAutorizadoraCNPJ](
	                    [Controle] [float] PRIMARY KEY NOT NULL,
	                    [CodigoAutorizadora] [varchar](10) DEFAULT ('') NULL,
	                    [CNPJ] [varchar](20) DEFAULT ('') NULL,
	                    [DataAlt] [datetime] NULL,
	                    [OperadorAlt] [int] NULL,
	                    [DataTransmissao] [datetime] NULL,
	                    [id] [float] NULL)
                END

                IF COL_LENGTH('CUPOMSMART.dbo.FechamentoCaixaResumo', 'Observacao') IS NULL  ALTER TABLE CUPOMSMART.dbo.FechamentoCaixaResumo ADD Observacao varchar(100) default('')

                IF COL_LENGTH('Geral.dbo.ConvenioDesconto', 'ValorProduto') IS NULL  ALTER TABLE Geral.dbo.ConvenioDesconto ADD ValorProduto money default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'NumeroControle') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD NumeroControle varchar(50) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'NumeroControleCancelamento') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD NumeroControleCancelamento varchar(50) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'NumeroLogico') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD NumeroLogico varchar(50) default('')

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'CodigoAutorizadora') IS NOT NULL ALTER TABLE CUPOMSMART.dbo.TEFTransacao ALTER COLUMN CodigoAutorizadora varchar(50)
                IF COL_LENGTH('GERAL.dbo.TEFAutorizadoraCNPJ', 'CodigoAutorizadora') IS NOT NULL ALTER TABLE GERAL.dbo.TEFAutorizadoraCNPJ ALTER COLUMN CodigoAutorizadora varchar(50)
            
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'IndicadorPresenca') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD IndicadorPresenca int default(0)
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'TipoFrete') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD TipoFrete tinyint default(0)

                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'TEFCNPJAutomacao') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD TEFCNPJAutomacao varchar(18) default('')

                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'TEFDedicadoPorta') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD TEFDedicadoPorta INT default(0)
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'TEFAdmUsuario') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD TEFAdmUsuario varchar(50) default('')
                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'TEFAdmSenha') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD TEFAdmSenha varchar(50) default('')

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'PrimeiraVia') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD PrimeiraVia text default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'SegundaVia') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD SegundaVia text default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'CancelamentoPrimeiraVia') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD CancelamentoPrimeiraVia text default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'CancelamentoSegundaVia') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD CancelamentoSegundaVia text default('')

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'Origem') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD Origem tinyint default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'ValorPixTroco') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD ValorPixTroco money default(0)
                IF COL_LENGTH('GERAL.dbo.TEFTransacao', 'ValorPixTroco') IS NULL  ALTER TABLE GERAL.dbo.TEFTransacao ADD ValorPixTroco money default(0)
                
                IF COL_LENGTH('Geral.dbo.Forcli', 'PermiteDescontoPrecoPromocional') IS NULL  ALTER TABLE Geral.dbo.Forcli ADD PermiteDescontoPrecoPromocional smallint default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.Autenticacao', 'Tipo') IS NULL  ALTER TABLE CUPOMSMART.dbo.Autenticacao ADD Tipo varchar(50) default(0)

                IF COL_LENGTH('GERAL.dbo.TEFCaldaRioPOS', 'Origem') IS NULL  ALTER TABLE GERAL.dbo.TEFCaldaRioPOS ADD Origem tinyint default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoParcelas', 'ControleMovimentoCondicaoPgto') IS NULL  ALTER TABLE CUPOMSMART.dbo.MovimentoParcelas ADD ControleMovimentoCondicaoPgto uniqueidentifier

                IF COL_LENGTH('GERAL.dbo.ForcliAux', 'TipoDescontoSocial') IS NULL  ALTER TABLE GERAL.dbo.ForcliAux ADD TipoDescontoSocial tinyint default(0)

                IF COL_LENGTH('GERAL.dbo.Produto', 'pFundoReserva') IS NULL  ALTER TABLE GERAL.dbo.Produto ADD pFundoReserva money default(0)

                IF COL_LENGTH('GERAL.dbo.MovimentoItem', 'ValorFundoReserva') IS NULL  ALTER TABLE GERAL.dbo.MovimentoItem ADD ValorFundoReserva money default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoItem', 'ValorFundoReserva') IS NULL  ALTER TABLE CUPOMSMART.dbo.MovimentoItem ADD ValorFundoReserva money default(0)
                
                IF COL_LENGTH('GERAL.dbo.Forcli', 'NFeNFCeValorUnitarioLiquido') IS NULL  ALTER TABLE GERAL.dbo.Forcli ADD NFeNFCeValorUnitarioLiquido tinyint default(0)

                ALTER TABLE CUPOMSMART.[dbo].[TEFTransacao] ALTER COLUMN [NumeroAutorizacaoNFCe] varchar(150)


                SELECT TOP 1 1 FROM GERAL.sys.tables A JOIN GERAL.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'TEFTransacaoTituloParcelas'
                IF @@ROWCOUNT = 0 BEGIN 
                   CREATE TABLE GERAL.[dbo].[TEFTransacaoTituloParcelas](
                    [Guid] uniqueidentifier  NOT NULL,
                    [TEFTransacaoControle] float default(0),
                    [TEFTransacaoGuid] uniqueidentifier ,
                    [TituloParcelasControle] float default(0),
                    [DataAlt] datetime ,
                    [OperadorAlt] int default(0),
                    [DataTransmissao] datetime ,
                    [id] float default(0)
                   )
                   ALTER TABLE GERAL.[dbo].[TEFTransacaoTituloParcelas] ADD PRIMARY KEY ([Guid])
                END


                SELECT TOP 1 1 FROM GERAL.sys.tables A JOIN GERAL.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'CondicoesPgtoValidacao'
                IF @@ROWCOUNT = 0 BEGIN 
                   CREATE TABLE GERAL.[dbo].[CondicoesPgtoValidacao](
                    [Guid] uniqueidentifier  NOT NULL,
                    [CondicoesPgtoCodigo] smallint default(0),
                    [Campo] varchar(50) default(''),
                    [Codigo] varchar(50) default(''),
                    [DataAlt] datetime ,
                    [OperadorAlt] int default(0),
                    [DataTransmissao] datetime ,
                    [id] float default(0)
                   )
                   ALTER TABLE GERAL.[dbo].[CondicoesPgtoValidacao] ADD PRIMARY KEY ([Guid])
                   ALTER TABLE GERAL.[dbo].[CondicoesPgtoValidacao] ADD  CONSTRAINT [FK_CondicoesPgtoValidacao_CondicoesPgto] FOREIGN KEY([CondicoesPgtoCodigo]) REFERENCES [dbo].CondicoesPgto (Codigo) ON DELETE CASCADE
                END
 
                IF COL_LENGTH('GERAL.dbo.CondicoesPgto', 'PDVOrdem') IS NULL  ALTER TABLE GERAL.dbo.CondicoesPgto ADD PDVOrdem tinyint default(0)       

                IF COL_LENGTH('Geral.dbo.PDVTerminal', 'PermiteFinalizarVendaPosteriormente') IS NULL  ALTER TABLE Geral.dbo.PDVTerminal ADD PermiteFinalizarVendaPosteriormente tinyint default(0)

                IF COL_LENGTH('GERAL.dbo.ConvenioBanco', 'CertificadoBase64') IS NULL  ALTER TABLE GERAL.dbo.ConvenioBanco ADD CertificadoBase64 text default('')
                IF COL_LENGTH('GERAL.dbo.ConvenioBanco', 'CertificadoSenha') IS NULL  ALTER TABLE GERAL.dbo.ConvenioBanco ADD CertificadoSenha varchar(50) default('')
                IF COL_LENGTH('GERAL.dbo.ConvenioBanco', 'Tipo') IS NULL  ALTER TABLE GERAL.dbo.ConvenioBanco ADD Tipo tinyint default(0)
                
                IF COL_LENGTH('CRP0001.dbo.LiquidacaoTemp', 'ValorUtilizadoIndividual') IS NULL  ALTER TABLE CRP0001.dbo.LiquidacaoTemp ADD ValorUtilizadoIndividual money

                IF COL_LENGTH('GERAL.dbo.Motivo', 'Codigo') IS NULL BEGIN
                    CREATE TABLE GERAL.[dbo].[Motivo](
	                    [Codigo] [int] PRIMARY KEY NOT NULL,
	                    [Nome] [varchar](100) NOT NULL,
	                    [Tipo] [tinyint] NOT NULL,
	                    [DataAlt] [datetime] NULL,
	                    [OperadorAlt] [int] NULL,
	                    [DataTransmissao] [datetime] NULL,
	                    [id] [float] NULL)
                END

                IF COL_LENGTH('CUPOMSMART.dbo.LogCompumate', 'Motivo') IS NULL ALTER TABLE CUPOMSMART.dbo.LogCompumate ADD Motivo varchar(100) NULL
                IF COL_LENGTH('GERAL.dbo.LogCompumate', 'Motivo') IS NULL ALTER TABLE GERAL.dbo.LogCompumate ADD Motivo varchar(100) NULL

                IF COL_LENGTH('GERAL.dbo.CondicoesPgto', 'TipoFinanciamento') IS NULL  ALTER TABLE GERAL.dbo.CondicoesPgto ADD TipoFinanciamento tinyint default(0)       

                IF COL_LENGTH('CRP0001.dbo.Filial', 'NFCeQRCodeVersao') IS NULL ALTER TABLE CRP0001.dbo.Filial ADD NFCeQRCodeVersao varchar(10) default('')

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoItem', 'ValorCreditoST') IS NULL  ALTER TABLE CUPOMSMART.dbo.MovimentoItem ADD ValorCreditoST money default(0)

                IF COL_LENGTH('GERAL.dbo.Promocao', 'CondicaoPgto') IS NULL  ALTER TABLE GERAL.dbo.Promocao ADD CondicaoPgto VARCHAR(100) default('')
                IF COL_LENGTH('DIVERSOS.dbo.ProdutoScanntech', 'CondicaoPgto') IS NULL  ALTER TABLE DIVERSOS.dbo.ProdutoScanntech ADD CondicaoPgto VARCHAR(100) default('')

                IF COL_LENGTH('CRP0001.dbo.Filial', 'CBS') IS NULL ALTER TABLE CRP0001.dbo.Filial ADD CBS money default(0)
                IF COL_LENGTH('GERAL.dbo.UfRegiao', 'IBSUF') IS NULL ALTER TABLE GERAL.dbo.UfRegiao ADD IBSUF money default(0)
                IF COL_LENGTH('GERAL.dbo.Cidade', 'IBSMun') IS NULL ALTER TABLE GERAL.dbo.Cidade ADD IBSMun money default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoItem', 'vItem') IS NULL  ALTER TABLE CUPOMSMART.dbo.MovimentoItem ADD vItem money default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoItemTributo', 'Controle') IS NULL BEGIN
                   CREATE TABLE CUPOMSMART.[dbo].[MovimentoItemTributo](
                    [Controle] uniqueidentifier  NOT NULL,
                    [ControleDoItem] uniqueidentifier ,
                    [Tributo] varchar(20) default(''),
                    [CST] varchar(5) default(''),
                    [cClassTrib] varchar(10) default(''),
                    [vBC] money default(0),
                    [pAliq] money default(0),
                    [pAliqUnidade] money default(0),
                    [pRed] money default(0),
                    [pAliqEfet] money default(0),
                    [vTributo] money default(0),
                    [CampoNome] varchar(50) default(''),
                    [CampoValor] numeric(20,8) default(0),
                    [CampoValorChar] varchar(50) default(''),
                    [DataAlt] datetime ,
                    [OperadorAlt] int default(0),
                    [DataTransmissao] datetime ,
                    [id] float default(0)
                   )
                   ALTER TABLE CUPOMSMART.[dbo].[MovimentoItemTributo] ADD PRIMARY KEY ([Controle])
                   ALTER TABLE CUPOMSMART.[dbo].[MovimentoItemTributo] ADD CONSTRAINT [FK_MovimentoItemTributo_MovimentoItem] FOREIGN KEY([ControleDoItem]) REFERENCES [dbo].MovimentoItem (Controle) ON DELETE CASCADE
                END
             
                IF COL_LENGTH('CUPOMSMART.dbo.Movimento', 'vNFTot') IS NULL  ALTER TABLE CUPOMSMART.dbo.Movimento ADD vNFTot money default(0)

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoTributo', 'Controle') IS NULL BEGIN
                   CREATE TABLE CUPOMSMART.[dbo].[MovimentoTributo](
                    [Controle] uniqueidentifier  NOT NULL,
                    [ItemControle] uniqueidentifier ,
                    [GrupoTributo] varchar(50) default(''),
                    [vIS] money default(0),
                    [vBC] money default(0),
                    [vIBSUF] money default(0),
                    [vIBSMun] money default(0),
                    [vIBS] money default(0),
                    [vCBS] money default(0),
                    [DataAlt] datetime ,
                    [OperadorAlt] int default(0),
                    [DataTransmissao] datetime ,
                    [id] float default(0)
                   )
                   ALTER TABLE CUPOMSMART.[dbo].[MovimentoTributo] ADD PRIMARY KEY ([Controle])
                   ALTER TABLE CUPOMSMART.[dbo].[MovimentoTributo] ADD  CONSTRAINT [FK_MovimentoTributo_Movimento] FOREIGN KEY([ItemControle]) REFERENCES [dbo].Movimento (Controle) ON DELETE CASCADE
                END

 
                SELECT TOP 1 1 FROM POCKET.sys.tables A JOIN POCKET.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'ProdutoRegraFiscal'
                IF @@ROWCOUNT = 0 BEGIN 
                   CREATE TABLE POCKET.[dbo].[ProdutoRegraFiscal](
                    [Produto] float ,
                    [Filial] smallint ,
                    [CodigoRegra] int ,
                    [Tributo] varchar(20) ,
                    [CST] varchar(5) ,
                    [ClassTrib] varchar(6) ,
                    [pAliq] numeric(20,8) ,
                    [pRed] numeric(20,8) ,
                    [TipoAliq] varchar(50) ,
                    [pRed_IBS_Trib] varchar(3) ,
                    [pRed_CBS_Trib] varchar(3) ,
                    [indMono] int ,
                    [indMonoReten] int ,
                    [indMonoRet] int ,
                    [indMonoDif] int ,
                    [BaseCalc] varchar(1000) 
                   )
                END

                SELECT TOP 1 1 FROM GERAL.sys.tables A JOIN GERAL.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'TabelaCST_IBS_CBS'
                IF @@ROWCOUNT = 0 BEGIN 
                    CREATE TABLE GERAL.[dbo].[TabelaCST_IBS_CBS](
	                    [Codigo] [varchar](5) NOT NULL  PRIMARY KEY,
	                    [Descricao] [varchar](100) NULL default( ''),
	                    [ind_gIBSCBS] [tinyint] NULL default(0) ,
	                    [ind_gIBSCBSMono] [tinyint] NULL default(0),
	                    [ind_gRed] [tinyint] NULL default(0),
	                    [ind_gDif] [tinyint] NULL default(0),
	                    [ind_gTransfCred] [tinyint] NULL default(0),
	                    [indNFe] [tinyint] NULL default(0),
	                    [indNFCe] [tinyint] NULL default(0),
	                    [indCTe] [tinyint] NULL default(0),
	                    [indCteOS] [tinyint] NULL default(0),
	                    [indBPe] [tinyint] NULL default(0),
	                    [indBPeTM] [tinyint] NULL default(0),
	                    [indNF3e] [tinyint] NULL default(0),
	                    [indNFCom] [tinyint] NULL default(0),
	                    [indNFSe] [tinyint] NULL default(0),
	                    [DataAlt] [datetime] NULL,
	                    [OperadorAlt] [int] NULL,
	                    [DataTransmissao] [datetime] NULL,
	                    [id] [float] NULL)
                END

                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'Bin') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD Bin varchar(10) default('')
                IF COL_LENGTH('CUPOMSMART.dbo.TEFTransacao', 'Ultimos4Digitos') IS NULL  ALTER TABLE CUPOMSMART.dbo.TEFTransacao ADD Ultimos4Digitos varchar(10) default('')

                IF COL_LENGTH('GERAL.dbo.TEFTransacao', 'Bin') IS NULL  ALTER TABLE GERAL.dbo.TEFTransacao ADD Bin varchar(10) default('')
                IF COL_LENGTH('GERAL.dbo.TEFTransacao', 'Ultimos4Digitos') IS NULL  ALTER TABLE GERAL.dbo.TEFTransacao ADD Ultimos4Digitos varchar(10) default('')

                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoCondicaoPgto', 'OBSLivre') IS NULL ALTER TABLE CUPOMSMART.dbo.MovimentoCondicaoPgto ADD OBSLivre varchar(50) default('')

                SELECT TOP 1 1 FROM DIVERSOS.sys.tables A JOIN DIVERSOS.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'ScanntechFormaPgto'
                IF @@ROWCOUNT = 0 BEGIN 
                    CREATE TABLE [DIVERSOS].[dbo].[ScanntechFormaPgto](
                        [Controle] uniqueidentifier  NOT NULL,
                        [Identificador] float default(0),
                        [Descricao] varchar(200),
                        [CodigoTipoPago] int default(0),
                        [CodigoTarjeta] int default(0),
                        [CodigoMoeda] int default(0),
                        [Bins] varchar(200) default(''),
                        [DataAlt] datetime ,
                        [OperadorAlt] int default(0),
                        [DataTransmissao] datetime ,
                        [id] float default(0)
                    )
                    ALTER TABLE [DIVERSOS].[dbo].[ScanntechFormaPgto] ADD PRIMARY KEY ([Controle])
                END

                SELECT TOP 1 1 FROM DIVERSOS.sys.tables A JOIN DIVERSOS.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'ScanntechFormaPgtoBins'
                IF @@ROWCOUNT = 0 BEGIN 
                    CREATE TABLE [DIVERSOS].[dbo].[ScanntechFormaPgtoBins](
                        [Controle] uniqueidentifier NOT NULL PRIMARY KEY,
                        [ItemControle] uniqueidentifier NOT NULL,
                        [Bin] float default(0),
                        [DataAlt] datetime ,
                        [OperadorAlt] int default(0),
                        [DataTransmissao] datetime ,
                        [id] float default(0)
                    )
                    ALTER TABLE [DIVERSOS].[dbo].[ScanntechFormaPgtoBins] ADD  CONSTRAINT [FK_ScanntechFormaPgtoBins_ScanntechFormaPgto] FOREIGN KEY([ItemControle]) REFERENCES [DIVERSOS].[dbo].ScanntechFormaPgto (Controle) ON DELETE CASCADE
                END

                SELECT TOP 1 1 FROM GERAL.sys.tables A JOIN GERAL.sys.columns B ON A.object_id = B.object_id WHERE A.Name = 'LivNCMRegra'
                IF @@ROWCOUNT = 0 BEGIN 
                     CREATE TABLE GERAL.[dbo].[LivNCMRegra](
                        [Regra] varchar(50) default(''),
                        [NCM] varchar(12) default(''),
                        [DataAlt] datetime ,
                        [OperadorAlt] int default(0),
                        [DataTransmissao] datetime ,
                        [id] float default(0)
                      )
                END

                IF COL_LENGTH('GERAL.dbo.PDVTerminal', 'TipoImpressaoBoleto') IS NULL ALTER TABLE GERAL.dbo.PDVTerminal ADD TipoImpressaoBoleto tinyint default(0)

                IF COL_LENGTH('GERAL.dbo.PDVTerminal', 'Framework48') IS NULL ALTER TABLE GERAL.dbo.PDVTerminal ADD Framework48 smallint

                IF COL_LENGTH('POCKET.dbo.ProdutoRegraFiscal', 'ClassificacaoTrib') IS NULL ALTER TABLE POCKET.dbo.ProdutoRegraFiscal ADD ClassificacaoTrib VARCHAR(1)                
                IF COL_LENGTH('AUDITORIA.dbo.RegraFiscalHistorico', 'ClassificacaoTrib') IS NULL ALTER TABLE AUDITORIA.dbo.RegraFiscalHistorico ADD ClassificacaoTrib VARCHAR(1)

                IF COL_LENGTH('GERAL.dbo.MovimentoItemTributo', 'TipoTributo') IS NULL ALTER TABLE GERAL.dbo.MovimentoItemTributo ADD TipoTributo TINYINT 
                IF COL_LENGTH('CUPOMSMART.dbo.MovimentoItemTributo', 'TipoTributo') IS NULL ALTER TABLE CUPOMSMART.dbo.MovimentoItemTributo ADD TipoTributo TINYINT 

                DELETE from geral.dbo.configrelatorio where chave = 'VersaoBaseCupomSmart'
	            INSERT INTO  geral.dbo.configrelatorio (CHAVE,DADO) VALUES ('VersaoBaseCupomSmart',@VERSAO)
            END
        "

        ' Unprefixed names in the batch, such as MovimentoNFE, Movimento and MovimentoItem, depend
        ' on the database this call runs against, which is the one named by the "CUPOMSMART"
        ' argument.
        ExecuteService(QuerySincronizarScriptEstrutura, "CUPOMSMART", System.Guid.NewGuid(), False, False)

    End Sub

End Module
