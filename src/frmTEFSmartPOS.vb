' Runs a modal wait while payment requests go to a Smart POS through the server table
' TEFCaldaRioPOS. Activated starts the worker thread GravarTEFSmartPOS and Timer1. The worker
' inserts one row per request, polls each second until the rows carry a TEFTransacaoControle, and
' then sets fFecharOK or fFecharCancelar. Timer1 on the UI thread reads those flags and closes the
' form with OK or Cancel. Escape sets fCancelar, which pauses the worker until the timer runs
' Cancelar.
Imports System.Threading
Imports CentralCompumate.Net
Imports SQLiteData

Public Class frmTEFSmartPOS

    ''' <summary>
    ''' Activated fires each time the form regains focus, and a Thread can be started only once, so
    ''' this flag lets the start run a single time.
    ''' </summary>
    Private fAtivo As Boolean = False

    Private fControleMovimento As String

    ''' <summary>
    ''' Holds quoted, comma-separated Controle values, such as 'a','b', that are pasted directly
    ''' into the IN (...) clauses of the polling, copy and delete queries.
    ''' </summary>
    Private fControlesEnviadoSmartPOS As String

    Private fThread = New Thread(AddressOf GravarTEFSmartPOS)

    ''' <summary>
    ''' Set by Escape and cleared by Cancelar, this flag is shared between the UI thread and the
    ''' worker.
    ''' </summary>
    Private fCancelar As Boolean = False

    ''' <summary>
    ''' The worker sets this flag and the two below, and Timer1 polls them to close the form.
    ''' </summary>
    Private fFecharOK As Boolean = False

    Private fFecharCancelar As Boolean = False

    Public fTituloTipoNome As String

    Public fTituloValor As Decimal

    ''' <summary>
    ''' The worker fills this with the comma-separated TEFTransacaoControle values before setting
    ''' fFecharOK, so callers read it after an OK result.
    ''' </summary>
    Public pbControleTEFTransacao As String = ""

    ''' <summary>
    ''' A byTituloValor above zero switches the worker into single-title mode, which uses
    ''' byTituloTipoNome; otherwise it sends the payment lines of byControleMovimento.
    ''' </summary>
    Public Sub New(byMensagem As String, byTitulo As String, byControleMovimento As String, Optional byTituloTipoNome As String = "", Optional byTituloValor As Decimal = 0)

        ' Esta chamada é necessária para o designer.
        InitializeComponent()

        ' Adicionar qualquer inicialização após a chamada InitializeComponent().
        fAtivo = False
        fCancelar = False
        fControlesEnviadoSmartPOS = ""
        fControleMovimento = byControleMovimento
        fTituloTipoNome = byTituloTipoNome
        fTituloValor = byTituloValor
        lblTitulo.Text = byTitulo
        lblMensagem.Text = byMensagem
        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        lblMensagem.ForeColor = glCaldaRioCor
    End Sub

    Private Sub frmTEFSmartPOS_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If fAtivo Then Exit Sub
        fAtivo = True
        fThread.Start()
        Timer1.Start()
    End Sub

    Private Sub frmTEFSmartPOS_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then fCancelar = True
    End Sub

    Private Sub frmTEFSmartPOS_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Sub GravarTEFSmartPOS()
        Dim rsFields As New Recordset
        Dim vSQL As String
        Dim rsMovimento As New RecordsetSQLite
        Dim rs As New Recordset
        Dim mComando = ""


        ' Title mode sends a single row with a fresh GUID as Controle, TEFTransacaoControle preset
        ' to 999999999 and Origem 1.
        If fTituloValor > 0 Then
            ' If the type name is unknown, the worker closes with Cancel and nothing is sent.
            Call OpenService(rs, "SELECT Codigo FROM TipoContasGeral WHERE Nome = '" & Replace(fTituloTipoNome, "'", "''") & "'", "TipoContasGeral", "GERAL", False, True, 0)
            If rs.EOF Then
                fFecharCancelar = True
                Exit Sub
            End If

            Dim mTipoPgto As Integer = rs.Fields("Codigo")
            Dim mControleTemp = Guid.NewGuid().ToString()
            If fControlesEnviadoSmartPOS <> "" Then
                fControlesEnviadoSmartPOS &= ","
            End If
            fControlesEnviadoSmartPOS &= "'" & mControleTemp & "'"

            rsFields.Add("", Nothing, Recordset.TP.cbSemDefinicao)
            rsFields.Add("Controle", mControleTemp, Recordset.TP.cbTexto)
            rsFields.Add("TEFTransacaoControle", "999999999", Recordset.TP.cbTexto)
            rsFields.Add("DataHora", "getdate()", Recordset.TP.cbLiteral)
            rsFields.Add("Terminal", glCodigoTerminal, Recordset.TP.cbLiteral)
            rsFields.Add("TerminalSequencia", glTerminal_UltimaSequencia, Recordset.TP.cbLiteral)
            rsFields.Add("CondicaoPgto", mTipoPgto, Recordset.TP.cbLiteral)
            rsFields.Add("Valor", fTituloValor, Recordset.TP.cbDecimal)
            rsFields.Add("Origem", 1, Recordset.TP.cbLiteral)

            glCommander.AtribuirDataOperador(rsFields)
            mComando &= vbNewLine & " INSERT INTO TEFCaldaRioPOS " & rsFields.Insert(False)

        Else

            ' Picks the movement's payment lines whose IndiceFormaPgto is 8, plus 10 when
            ' glPerguntarSeUsaTEFComPIX is 0 or 1. The LEFT JOIN exposes lines that already have a
            ' local TEFTransacao, so the loop below can skip them.
            vSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor, CondicoesPgto.Codigo, CondicoesPgto.Nome, CondicoesPgto.TipoCartao, CondicoesPgto.IndiceFormaPgto,"
            vSQL = vSQL & " CondicoesPgto.Parcelas, Movimento.Nota, TEFTransacao.Controle AS TEFTransacaoControle"
            vSQL = vSQL & " FROM MovimentoCondicaoPgto "
            vSQL = vSQL & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
            vSQL = vSQL & " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
            vSQL = vSQL & " LEFT JOIN TEFTransacao ON TEFTransacao.ControleOrigem = MovimentoCondicaoPgto.Controle"
            vSQL = vSQL & " WHERE MovimentoCondicaoPgto.ItemControle = '" & Replace(fControleMovimento, "'", "''") & "'"
            vSQL = vSQL & " AND (CondicoesPgto.IndiceFormaPgto = 8"
            If glPerguntarSeUsaTEFComPIX = 0 Or glPerguntarSeUsaTEFComPIX = 1 Then
                vSQL = vSQL & " OR CondicoesPgto.IndiceFormaPgto = 10"
            End If
            vSQL = vSQL & ")"
            rsMovimento.Open(vSQL, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

            ' If no line qualifies, the worker closes with Cancel.
            If rsMovimento.EOF Then
                fFecharCancelar = True
                Exit Sub
            End If

            ' The server time is read once and used as DataHora for every row in this batch.
            Call OpenService(rs, "SELECT GETDATE() AS DataHoraAtual", "DataHoraAtual", "GERAL", False, True, 0)
            While Not rsMovimento.EOF
                ' Only lines without an existing transaction are sent and added to the list.
                If glCommander.ValNull(rsMovimento("TEFTransacaoControle"), "") = "" Then
                    If fControlesEnviadoSmartPOS <> "" Then
                        fControlesEnviadoSmartPOS &= ","
                    End If
                    fControlesEnviadoSmartPOS &= "'" & rsMovimento("Controle") & "'"
                    rsFields.Add("", Nothing, Recordset.TP.cbSemDefinicao)
                    rsFields.Add("Controle", rsMovimento("Controle"), Recordset.TP.cbTexto)
                    rsFields.Add("DataHora", rs.Fields("DataHoraAtual"), Recordset.TP.cbDataG)
                    rsFields.Add("Terminal", glCodigoTerminal, Recordset.TP.cbLiteral)
                    rsFields.Add("TerminalSequencia", glTerminal_UltimaSequencia, Recordset.TP.cbLiteral)
                    rsFields.Add("CondicaoPgto", rsMovimento("Codigo"), Recordset.TP.cbLiteral)
                    rsFields.Add("Valor", rsMovimento("Valor"), Recordset.TP.cbDecimal)
                    rsFields.Add("Origem", 0, Recordset.TP.cbLiteral)
                    glCommander.AtribuirDataOperador(rsFields)
                    mComando &= vbNewLine & " INSERT INTO TEFCaldaRioPOS " & rsFields.Insert(False)
                End If

                rsMovimento.MoveNext()
            End While

        End If

        ' Deletes this terminal and sequence's earlier rows that are not in the current list and
        ' still have no transaction. Quotes are doubled because the WHERE clause is itself a
        ' string literal, so 'x' becomes ''x''. An empty list becomes '''', which is NOT IN ('')
        ' inside the procedure.
        mComando = mComando & vbNewLine & "EXEC Exclusao 'GERAL', 'TEFCaldaRioPOS', 'WHERE Terminal = " & glCodigoTerminal &
            " AND TerminalSequencia = " & glTerminal_UltimaSequencia &
            " AND Controle NOT IN (" & If(fControlesEnviadoSmartPOS = "", "''''", Replace(fControlesEnviadoSmartPOS, "'", "''")) & ")" &
            " AND ISNULL(TEFTransacaoControle, 0) = 0'," &
            " " & glCodigoOperador

        ' The inserts and the cleanup are sent as one command text.
        If Not ExecuteService(mComando, "GERAL", Guid.NewGuid(), False, True) Then
            Call MsgBoxNovo("Falha ao gravar registro na tabela TEFCaldaRioPOS!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            fFecharCancelar = True
        Else
            ' If every line already had a transaction, nothing was sent, so the worker closes with
            ' OK without polling and pbControleTEFTransacao stays empty.
            If fControlesEnviadoSmartPOS = "" Then
                fFecharOK = True
                Exit Sub
            End If
            ' The first query looks for rows still pending, with a null, 0 or 999999999
            ' TEFTransacaoControle. When none are pending, the second query checks whether the
            ' rows still exist. If they are gone, fFecharCancelar is set and the loop keeps
            ' running until Timer1 aborts the thread.
            Do
                Call Thread.Sleep(1000)
                Call OpenService(rs, "SELECT TEFTransacaoControle" &
                    " FROM TEFCaldaRioPOS" &
                    " WHERE Controle IN (" & fControlesEnviadoSmartPOS & ")" &
                    " AND (ISNULL(TEFTransacaoControle, 0) = 0 OR ISNULL(TEFTransacaoControle, 0) = 999999999)" &
                    " AND Terminal = " & glCodigoTerminal, "TEFCaldaRioPOS", "GERAL", False, True, 0)
                If rs.EOF Then
                    Call OpenService(rs, "SELECT TEFTransacaoControle" &
                        " FROM TEFCaldaRioPOS" &
                        " WHERE Controle IN (" & fControlesEnviadoSmartPOS & ")", "TEFCaldaRioPOS", "GERAL", False, True, 0)
                    If rs.EOF Then
                        fFecharCancelar = True
                    Else

                        ' Every sent row now carries a real transaction control.
                        Exit Do

                    End If
                End If
                ' Escape only pauses the worker; Cancelar on the UI thread does the cleanup.
                While fCancelar
                    Call Thread.Sleep(1000)
                End While
            Loop

            ' Collects the finished transaction controls for the caller.
            Call OpenService(rs, "SELECT TEFTransacaoControle" &
                " FROM TEFCaldaRioPOS" &
                " WHERE TEFCaldaRioPOS.TEFTransacaoControle > 0" &
                " AND Controle IN (" & fControlesEnviadoSmartPOS & ")", "TEFCaldaRioPOS", "GERAL", False, True, 0)
            While Not rs.EOF
                If pbControleTEFTransacao <> "" Then
                    pbControleTEFTransacao &= ","
                End If
                pbControleTEFTransacao &= rs.Fields("TEFTransacaoControle")
                rs.MoveNext()
            End While

            ' Title mode ends here. Movement mode first copies the transactions into the local
            ' database.
            If fTituloValor > 0 Then
                fFecharOK = True
            Else
                If GravaTEFTransacao() Then
                    fFecharOK = True
                Else
                    fFecharCancelar = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the server TEFTransacao rows linked to the sent requests, leaving out the 999999999
    ''' placeholder. For each one it finds the request's Controle and inserts a copy into the local
    ''' SQLite TEFTransacao, with a new Controle and ControleOrigem set to that request. That
    ''' ControleOrigem is what the LEFT JOIN in GravarTEFSmartPOS uses to skip already-paid lines
    ''' later. It returns False only when no linked transaction is found.
    ''' </summary>
    Public Function GravaTEFTransacao() As Boolean
        Dim rs As New Recordset
        Dim rsTEF As New Recordset

        Dim vSQL = "SELECT TEFTransacao.*"
        vSQL &= " FROM TEFTransacao"
        vSQL &= " INNER JOIN TEFCaldaRioPOS ON TEFCaldaRioPOS.TEFTransacaoControle = TEFTransacao.Controle AND TEFCaldaRioPOS.TEFTransacaoControle <> 999999999"
        vSQL &= " WHERE TEFCaldaRioPOS.Controle IN (" & fControlesEnviadoSmartPOS & ")"
        Call OpenService(rs, vSQL, "TEFTransacao", "GERAL", False, True, 0)
        If Not rs.EOF Then
            Do Until rs.EOF
                Call OpenService(rsTEF, "SELECT Controle FROM TEFCaldaRioPOS WHERE TEFTransacaoControle = '" & rs.Fields("Controle") & "'", "TEFCaldaRioPOS", "GERAL", False, True, 0)
                If Not rsTEF.EOF Then
                    ' The row's insert is built with Controle and ControleOrigem values added
                    ' through Add.
                    rs.EndAdd()
                    rs.Add("Controle", Guid.NewGuid().ToString(), Recordset.TP.cbTexto)
                    rs.Add("ControleOrigem", rsTEF.Fields("Controle").ToString(), Recordset.TP.cbTexto)
                    SQLiteFunctions.dbCupomLite.Execute("INSERT INTO TEFTransacao " & rs.Insert(True))
                End If
                rs.MoveNext()
            Loop
            GravaTEFTransacao = True
        Else
            GravaTEFTransacao = False
        End If
    End Function

    ''' <summary>
    ''' Runs on the UI thread from Timer1. Answering No clears fCancelar, so the worker resumes
    ''' polling.
    ''' </summary>
    Public Sub Cancelar()
        If MsgBoxNovo("Confirma cancelamento da transação enviada para Smart POS?", "Atenção", frmMensagem.TipoMensagem.MensagemYesNo, 2) <> Windows.Forms.DialogResult.Yes Then
            fCancelar = False
            Exit Sub
        End If

        ' Transactions that already finished are saved locally before the pending rows are
        ' deleted, so completed payments are kept.
        GravaTEFTransacao()

        ' Only this terminal's rows that are still pending or hold the placeholder are removed.
        ExecuteService("EXEC Exclusao 'GERAL', 'TEFCaldaRioPOS', 'WHERE Controle IN (" & Replace(fControlesEnviadoSmartPOS, "'", "''") & ") AND (ISNULL(TEFTransacaoControle, 0) = 0 OR ISNULL(TEFTransacaoControle,0) = 999999999) AND Terminal = " & glCodigoTerminal & "', " & glCodigoOperador, "GERAL", Guid.NewGuid(), False, True)

        fThread.Abort()
        fCancelar = False
        fFecharCancelar = True
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer stays stopped while a tick runs, so the modal confirmation in Cancelar cannot
        ' trigger overlapping ticks. It restarts only when the form stays open.
        Timer1.Stop()
        ' A successful finish takes precedence over a pending Escape.
        If fFecharOK Then
            fThread.Abort()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            If fCancelar Then Call Cancelar()
            If fFecharCancelar Then
                fThread.Abort()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                Timer1.Start()
            End If
        End If

    End Sub
End Class
