' Runs card, PIX and recharge payments through the CliSiTef library. TEFDedicadoComando configures
' the library, starts a function and hands control to ExecTEFDedicado, which calls
' ContinuaFuncaoSiTefInterativo in a loop, stores the returned fields and answers each prompt with
' a message box or an input form. When both receipt copies come back, the transaction is written
' to a fixed-width control file under the TefDedicado folder and as a TEFTransacao row in the
' SQLite database. TEFDedicadoImprime prints the copies, and TEFDedicadoVerificaArquivo uses any
' leftover control files to confirm or undo a pending transaction. All of this shares class fields
' (Buffer, Comando, Continua, glTEFControle, glTEFNSU and the captured f-prefixed values), so
' calls must not overlap.
Imports System.IO

Public Class TEFDedicado
    ''' <summary>
    ''' When True, ExecTEFDedicado and ObtemDadoPinpad send each command, field type and buffer text
    ''' to glCommander.GravarLog.
    ''' </summary>
    Private fHabilitarLog As Boolean = True
    ''' <summary>
    ''' Exchange slot with the menu and input forms: ExecTEFDedicado copies Buffer here before a
    ''' form opens and copies it back into Buffer afterwards, so whatever is here when the form
    ''' closes is the answer sent to the library.
    ''' </summary>
    Public glTEFBuffer As String
    ''' <summary>
    ''' Companion of glTEFBuffer for Continua; it is seeded before a form opens and read back
    ''' afterwards. Command 29 with field types 4153, 4154 or 4156 reuses whatever value it still
    ''' holds.
    ''' </summary>
    Public glTETContinua As Long
    ''' <summary>
    ''' Set only when configuration returns 0. TEFDedicadoInicializa does nothing while this is
    ''' True, so a failed configuration is tried again on the next call.
    ''' </summary>
    Public glTEFIniciado As Boolean
    ''' <summary>
    ''' NSU taken from field type 133. Zero means no NSU, which makes ConfirmarTransacao and
    ''' GravarTransacao return without touching the database.
    ''' </summary>
    Public glTEFNSU As Long
    ''' <summary>
    ''' Cupom, date (yyyyMMdd) and time (HHmmss) of the current function, set by TEFDedicadoComando,
    ''' saved in the tra file and passed back to FinalizaTransacaoSiTefInterativo during recovery.
    ''' </summary>
    Public glTEFCupomFiscal As String
    Public glTEFDataFiscal As String
    Public glTEFHorario As String
    ''' <summary>
    ''' Receipt copies from field types 121 and 122. They are cleared at the start of each
    ''' TEFDedicadoComando call, and recording and printing only happen when they are filled.
    ''' </summary>
    Public glTEFPrimeiraVia As String
    Public glTEFSegundaVia As String
    Public glTEFEmAndamento As Boolean
    ''' <summary>
    ''' Suffix of the control file names tra.&lt;controle&gt; and cf.&lt;controle&gt;. The values
    ''' "999999999" and "999999998" also choose Origem in GravarTransacao, and field type 599 forces
    ''' the second one.
    ''' </summary>
    Public glTEFControle As String
    ''' <summary>
    ''' Filled ByRef by each ContinuaFuncaoSiTefInterativo call; TamMinimo and TamMaximo are passed
    ''' to TEFConfiguraCampo to limit what the input forms accept.
    ''' </summary>
    Public TipoCampo As Integer
    Public TamMinimo As Integer
    Public TamMaximo As Integer
    ''' <summary>
    ''' Text area shared with the library, preallocated as 20000 spaces. It is reset after each
    ''' consumed message so the next call starts from blank capacity.
    ''' </summary>
    Private Buffer As String
    Public TamBuffer As Integer
    ''' <summary>
    ''' Value sent back on the next ContinuaFuncaoSiTefInterativo call. It is set to 0 after a 10000
    ''' result, and to -1 when Escape cancels the flow.
    ''' </summary>
    Public Continua As Integer
    Private Comando As Integer
    ''' <summary>
    ''' Per-transaction values captured by field type in ExecTEFDedicado, cleared at the start of
    ''' TEFDedicadoComando and written to TEFTransacao by GravarTransacao.
    ''' </summary>
    Private fCodigoBandeira As String
    Private fDataHoraTransacao As String
    Private fCodigoModalidade As String
    Private fNomeModalidade As String
    Private fNomeInstituicao As String
    Private fCNPJCredenciadoraNFCe As String
    Private fBandeiraNFCe As String
    Private fNumeroAutorizacaoNFCe As String
    Private fNumeroParcelas As String
    Private fDataPreDatado As String
    Private fPrimeiraParcelaAVisa As String
    Private fIntervaloDias As String
    Private fMesFechadoParcela As String
    Private fBin As String
    Private fUltimos4Digitos As String
    Private fNSUAutorizador As String
    Private fNSUAutorizadorCancelar As String
    Private fCodigoAutorizadora As String
    ''' <summary>
    ''' fValor comes from a numeric pValor, fValorRecarga from field 591, fValorPixTroco from field
    ''' 130 or the PIX SAQUE rule, and fValorPagamentoDigitado from command 34 with field type 145.
    ''' TEFDedicadoComando does not clear these four, and it replaces fValor only when pValor is
    ''' numeric.
    ''' </summary>
    Private fValor As Decimal
    Private fValorRecarga As Decimal
    Private fValorPixTroco As Decimal
    Private fValorPagamentoDigitado As Decimal

    ''' <summary>
    ''' Plain configuration call used when the terminal has no automation CNPJ. Its integer result
    ''' is mapped to messages in TEFDedicadoInicializa, where 0 means success.
    ''' </summary>
    Public Declare Function ConfiguraIntSiTefInterativo Lib "CliSitef32I.dll" Alias "ConfiguraIntSiTefInterativo" (ByVal pEnderecoIP As String, ByVal pCodigoLoja As String, ByVal pNumeroTerminal As String, ByVal ConfiguraResultado As Integer) As Integer

    ''' <summary>
    ''' Same configuration plus an extra parameter string; TEFDedicadoInicializa passes the
    ''' ParmsClient block here.
    ''' </summary>
    Public Declare Function ConfiguraIntSiTefInterativoEx Lib "CliSitef32I.dll" Alias "ConfiguraIntSiTefInterativoEx" (ByVal pEnderecoIP As String, ByVal pCodigoLoja As String, ByVal pNumeroTerminal As String, ByVal ConfiguraResultado As Integer, ByVal pParametrosAdicionais As String) As Integer

    ''' <summary>
    ''' Starts a library function. The interactive exchange then continues through repeated
    ''' ContinuaFuncaoSiTefInterativo calls in ExecTEFDedicado.
    ''' </summary>
    Public Declare Function IniciaFuncaoSiTefInterativo Lib "CliSitef32I.dll" Alias "IniciaFuncaoSiTefInterativo" (ByVal Funcao As Integer, ByVal pValor As String, ByVal pCuponFiscal As String, ByVal pDataFiscal As String, ByVal pHorario As String, ByVal pOperador As String, ByVal pParamAdic As String) As Integer

    ''' <summary>
    ''' Ends a pending transaction. TEFDedicadoVerificaArquivo passes Confirma as 1 or 0 depending
    ''' on whether an NSU file survived.
    ''' </summary>
    Public Declare Sub FinalizaTransacaoSiTefInterativo Lib "CliSitef32I.dll" Alias "FinalizaTransacaoSiTefInterativo" (ByVal Confirma As Integer, ByVal pNumeroCuponFiscal As String, ByVal pDataFiscal As String, ByVal pHorario As String)

    ''' <summary>
    ''' The ByRef integers return the next command, field type and size limits. A ByVal String in a
    ''' VB Declare is marshalled so the library's writes are copied back, which is how text reaches
    ''' Buffer.
    ''' </summary>
    Public Declare Function ContinuaFuncaoSiTefInterativo Lib "CliSitef32i.dll" Alias "ContinuaFuncaoSiTefInterativo" (ByRef pProximoComando As Integer, ByRef pTipoCampo As Integer, ByRef pTamanhoMinimo As Integer, ByRef pTamanhoMaximo As Integer, ByVal pBuffer As String, ByVal TamMaxBuffer As Integer, ByVal ContinuaNavegacao As Integer) As Integer

    Public Declare Function LeCartaoDireto Lib "CliSitef32I.dll" Alias "LeCartaoDireto" (ByRef Mensagem As String, ByVal Trilha1 As String, ByVal Trilha2 As String) As Integer

    Public Declare Function VerificaPresencaPinPad Lib "CliSitef32I.dll" Alias "VerificaPresencaPinPad" () As Integer

    Public Declare Function ValidaCampoCodigoEmBarras Lib "CliSitef32I.dll" Alias "ValidaCampoCodigoEmBarras" (ByRef Dados As String, ByRef Tipo As Long) As Integer

    ''' <summary>
    ''' Called once after a successful configuration to set the pinpad's standing text.
    ''' </summary>
    Public Declare Function EscreveMensagemPermanentePinPad Lib "CliSitef32I.dll" Alias "EscreveMensagemPermanentePinPad" (ByVal Mensagem As String) As Integer

    ''' <summary>
    ''' Used by ObtemDadoPinpad with a 670-character output string.
    ''' </summary>
    Public Declare Function ObtemDadoPinPadDiretoEx Lib "CliSitef32I.dll" Alias "ObtemDadoPinPadDiretoEx" (ByVal ChaveAcesso As String, ByVal Identificador As String, ByVal Entrada As String, ByVal Saida As String) As Integer

    ''' <summary>
    ''' Prints the stored receipt copies and retries until printing succeeds or the operator gives
    ''' up. It returns True when there is nothing to print or printing finished, and False when the
    ''' operator answers No.
    ''' </summary>
    Public Function TEFDedicadoImprime(ByVal byVinculado As Boolean, ByVal byValor As Double, Optional ByVal byControle As String = "", Optional ByVal byCondicaoPgto As Long = 0, Optional ByVal byTituloComprovante As String = "C O M P R O V A N T E   T E F") As Boolean

        Dim byValorTemp As Double
        byValorTemp = byValor

        ' With no copies there is nothing to print, and the caller treats this as success.
        If glTEFPrimeiraVia = "" And glTEFSegundaVia = "" Then
            Return True
        End If

        ' The cf file must go before printing starts: if printing is later interrupted,
        ' TEFDedicadoVerificaArquivo finds a tra file with no NSU and takes the branch that calls
        ' FinalizaTransacaoSiTefInterativo with 1.
        Call TEFDedicadoRemoveArquivoFimTemp()
        Do Until TEFDedicadoImprimeVinculadoCartao(byValorTemp, byControle, byCondicaoPgto, byTituloComprovante)
            ' TEFDedicadoImprimeVinculadoCartao blocks input before printing and returns False
            ' without releasing it, so input is released here before the operator is asked.
            Call PDV.BlockInput(0)
            If MsgBoxNovo("Impressora não responde, tentar novamente?", "Transação TEF Dedicado", frmMensagem.TipoMensagem.MensagemYesNo, 1) = Windows.Forms.DialogResult.No Then
                Return False
            End If
            Call TEFFimTransacao()
        Loop

        Return True

    End Function

    ''' <summary>
    ''' Writes the recovery line for the running transaction as fixed-width fields of 20, 8, 6 and
    ''' 36 characters (70 in all), which TEFDedicadoVerificaArquivo reads back at positions 1, 21,
    ''' 29 and 35.
    ''' </summary>
    Public Sub TEFDedicadoGravaArquivo()

        ' Folder-creation errors are ignored here; FileOpen below raises if the folder still does
        ' not exist.
        On Error Resume Next
        If Not Directory.Exists(glCommander.Path & "\TefDedicado\") Then
            System.IO.Directory.CreateDirectory(glCommander.Path & "\TefDedicado\")
        End If
        On Error GoTo 0

        ' File number 7 is shared by every file routine in this class, and FileOpen raises if the
        ' number is already open, so it is closed first.
        FileClose(7)
        FileOpen(7, glCommander.Path & "\TefDedicado\tra." & glTEFControle, OpenMode.Output)
        Print(7, glCommander.CFixo(glTEFCupomFiscal, 20, "T") & glCommander.CFixo(glTEFDataFiscal, 8, "T") & glCommander.CFixo(glTEFHorario, 6, "T") & glCommander.CFixo(glTEFControle, 36, "T"))
        FileClose(7)

    End Sub

    ''' <summary>
    ''' Writes the NSU, padded to 20 characters, to cf.&lt;controle&gt;. ExecTEFDedicado calls this
    ''' when field 133 arrives after a receipt copy; TEFDedicadoImprime deletes the file before
    ''' printing.
    ''' </summary>
    Public Sub TEFDedicadoGravaArquivoFim()

        On Error Resume Next
        If Not Directory.Exists(glCommander.Path & "\TefDedicado\") Then
            System.IO.Directory.CreateDirectory(glCommander.Path & "\TefDedicado\")
        End If
        On Error GoTo 0

        FileClose(7)
        FileOpen(7, glCommander.Path & "\TefDedicado\cf." & glTEFControle, OpenMode.Output)
        Print(7, glCommander.CFixo(glTEFNSU, 20, "T"))
        FileClose(7)

    End Sub

    ''' <summary>
    ''' Recovers from transactions left pending. Each tra file restores the cupom, date, time and
    ''' control values, optionally queries status with function 111, then ends the transaction with
    ''' Confirma 0 when an NSU file survived and 1 otherwise, and deletes both files.
    ''' </summary>
    Public Sub TEFDedicadoVerificaArquivo(ByVal byPegarStatus As Boolean)

        Dim mBuffer1 As String
        ' The DirectoryInfo is only a path holder; GetFiles runs after the folder has been created
        ' below.
        Dim ArqSai As New DirectoryInfo(glCommander.Path & "\TefDedicado\")
        On Error Resume Next
        If Not Directory.Exists(glCommander.Path & "\TefDedicado\") Then
            System.IO.Directory.CreateDirectory(glCommander.Path & "\TefDedicado\")
        End If

        On Error GoTo 0

        For Each File As System.IO.FileInfo In ArqSai.GetFiles()

            ' Only files whose names start with "tra" are handled; cf files are opened through the
            ' control value read from them.
            If Left(File.Name, 3) = "tra" Then

                FileClose(7)
                FileOpen(7, File.FullName, OpenMode.Input)
                mBuffer1 = LineInput(7)
                FileClose(7)

                ' Fixed positions mirror TEFDedicadoGravaArquivo: characters 1-20 hold the cupom,
                ' 21-28 the date, 29-34 the time and 35-70 the control value.
                glTEFCupomFiscal = Trim(Mid(mBuffer1, 1, 20))
                glTEFDataFiscal = Trim(Mid(mBuffer1, 21, 8))
                glTEFHorario = Trim(Mid(mBuffer1, 29, 6))

                ' An empty control value is only reported; processing continues, so the cf lookup
                ' and deletions below run with an empty suffix.
                If Trim(Mid(mBuffer1, 35, 36)) = "" Then
                    MsgBoxNovo("Erro ao carregar TEF." & vbNewLine & "Limpe os arquivos temporarios da pasta " & glCommander.Path & "\TefDedicado\", "TEF", frmMensagem.TipoMensagem.MensagemOk)
                End If

                glTEFControle = Trim(Mid(mBuffer1, 35, 36))
                ' NSU starts at zero, so a missing cf file leads to the confirming branch below.
                glTEFNSU = 0

                ' Dir returns the bare file name when the file exists, so the match shows that
                ' cf.<controle> is present.
                If Dir(glCommander.Path & "\TefDedicado\cf." & glTEFControle, vbNormal) = "cf." & glTEFControle Then
                    FileClose(7)
                    FileOpen(7, glCommander.Path & "\TefDedicado\cf." & glTEFControle, OpenMode.Input)
                    ' On an empty cf file, mBuffer1 keeps the tra line. If CLng then fails, On
                    ' Error Resume Next skips the assignment and glTEFNSU stays 0.
                    If Not EOF(7) Then
                        mBuffer1 = LineInput(7)
                    End If
                    FileClose(7)
                    On Error Resume Next
                    glTEFNSU = CLng(mBuffer1)
                    On Error GoTo 0
                End If

                ' Needs a configured library. If configuration fails, the method returns and the
                ' remaining tra files wait for a later call.
                Call TEFDedicadoInicializa()

                If Not glTEFIniciado Then
                    Exit Sub
                End If

                If byPegarStatus Then
                    ' TEFDedicadoComando overwrites glTEFCupomFiscal, glTEFDataFiscal and
                    ' glTEFHorario from its own arguments, so the recovered values are saved and
                    ' restored around it.
                    Dim mCupomPendente As String = glTEFCupomFiscal
                    Dim mDataPendente As String = glTEFDataFiscal
                    Dim mHorarioPendente As String = glTEFHorario
                    ' The status query reuses glTEFControle, so any files it writes keep the same
                    ' name. On failure the files stay in place for the next attempt.
                    If Not TEFDedicadoComando(111, 0, glNFCe_UltimaNota, System.DateTime.Today, TimeOfDay, glNomeOperador, "", glTEFControle, 1, "") Then
                        PDV.MsgBoxNovo("Existe uma transação TEF pendente. Verifique o Servidor TEF e em seguida reinicie a aplicação!", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)
                        Exit Sub
                    End If
                    glTEFCupomFiscal = mCupomPendente
                    glTEFDataFiscal = mDataPendente
                    glTEFHorario = mHorarioPendente
                End If

                ' A surviving NSU means printing never began, because TEFDedicadoImprime deletes
                ' the cf file first. That case passes Confirma 0; otherwise 1.
                If glTEFNSU > 0 Then
                    Call FinalizaTransacaoSiTefInterativo(0, glTEFCupomFiscal, glTEFDataFiscal, glTEFHorario)
                    ' The date is rebuilt from yyyyMMdd as DD/MM/YYYY using the last two
                    ' characters, characters 5-6 and the first four.
                    Call PDV.MsgBoxNovo("Transação não foi efetuada." & vbNewLine & "Favor reter o Cupom." & vbNewLine & "NSU: " & glTEFNSU & vbNewLine & "DATA:" & Right(glTEFDataFiscal, 2) & "/" & Mid(glTEFDataFiscal, 5, 2) & "/" & Left(glTEFDataFiscal, 4) & ".", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    ' Both files are removed so the same transaction is not finalized again on the
                    ' next run.
                    Call TEFDedicadoRemoveArquivoTemp()
                Else
                    Call FinalizaTransacaoSiTefInterativo(1, glTEFCupomFiscal, glTEFDataFiscal, glTEFHorario)
                    Call PDV.MsgBoxNovo("Transação TEF efetuada. Favor re-imprimir último cupom.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Call TEFDedicadoRemoveArquivoTemp()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Deletes tra and cf files for the current glTEFControle; every error, including locked files,
    ''' is ignored.
    ''' </summary>
    Public Sub TEFDedicadoRemoveArquivoTemp()
        On Error Resume Next
        FileClose(7)
        If System.IO.File.Exists(glCommander.Path & "\TefDedicado\tra." & glTEFControle) Then
            System.IO.File.Delete(glCommander.Path & "\TefDedicado\tra." & glTEFControle)
        End If


        If System.IO.File.Exists(glCommander.Path & "\TefDedicado\cf." & glTEFControle) Then
            System.IO.File.Delete(glCommander.Path & "\TefDedicado\cf." & glTEFControle)
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Deletes only the cf file, which switches recovery to the Confirma 1 branch while keeping the
    ''' tra record.
    ''' </summary>
    Public Sub TEFDedicadoRemoveArquivoFimTemp()

        On Error Resume Next
        FileClose(7)
        If System.IO.File.Exists(glCommander.Path & "\TefDedicado\cf." & glTEFControle) Then
            System.IO.File.Delete(glCommander.Path & "\TefDedicado\cf." & glTEFControle)
        End If

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Configures the library once per run of the class. Only a 0 result sets glTEFIniciado; other
    ''' results show a message for known codes and leave the flag False, so later calls try again.
    ''' </summary>
    Public Sub TEFDedicadoInicializa()

        Dim mRes As Long
        Dim mIP As String
        Dim mCodigoEmpresa As String
        Dim mTerminal As String
        Dim mRetorno As String


        If Not glTEFIniciado Then

            ' A terminal with an automation CNPJ uses the extended call with the ParmsClient
            ' block; otherwise the plain call is used. Both read IP, company code and terminal ID
            ' with fixed fallbacks for null values.
            If glCommander.SoNumeros(glCommander.ValNull(glTblPDVTerminal("TEFCNPJAutomacao"), ""), "") <> "" Then

                mIP = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoIP"), "localhost")
                mCodigoEmpresa = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoCodigoEmpresa"), "00000000")
                mTerminal = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoIdentificacaoTerminal"), "XX000000")
                Dim ConfiguraResultado As Integer = 0
                Dim ParmsClient As String
                ' Builds "[ParmsClient=1=<branch document digits>;2=<automation CNPJ digits>]";
                ' SoNumeros strips punctuation, so a document written as 12.345/67 is sent as
                ' 1234567.
                ParmsClient = "[ParmsClient=1=" & glCommander.SoNumeros(gltblFilial("Documento"), "") & ";2=" & glCommander.SoNumeros(glTblPDVTerminal("TEFCNPJAutomacao"), "") & "]"
                mRes = ConfiguraIntSiTefInterativoEx(mIP, mCodigoEmpresa, mTerminal, ConfiguraResultado, ParmsClient)

            Else

                mRetorno = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoIP"), "localhost")
                mCodigoEmpresa = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoCodigoEmpresa"), "00000000")
                mTerminal = glCommander.ValNull(glTblPDVTerminal("TEFDedicadoIdentificacaoTerminal"), "XX000000")
                mRes = ConfiguraIntSiTefInterativo(mRetorno, mCodigoEmpresa, mTerminal, 0)
            End If

            ' Codes not listed here, such as 4, 5 or 9, show nothing and still leave glTEFIniciado
            ' False.
            Select Case mRes

                Case 0
                    glTEFIniciado = True
                    mTerminal = "Exemplo|Sistemas" '//cabecalho PinPad
                    EscreveMensagemPermanentePinPad(mTerminal)

                Case 1
                    Call PDV.MsgBoxNovo("Endereço IP inválido ou não resolvido", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 2
                    Call PDV.MsgBoxNovo("Código da loja inválido", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 3
                    Call PDV.MsgBoxNovo("Código de terminal invalido", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 6
                    Call PDV.MsgBoxNovo("Erro na inicialização do Tcp/Ip", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 7
                    Call PDV.MsgBoxNovo("Falta de memória", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 8
                    Call PDV.MsgBoxNovo("Não encontrou a CliSiTef ou ela está com problemas", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

                Case 10
                    Call PDV.MsgBoxNovo("Erro de acesso na pasta CliSiTef (Possível falta de permissão para escrita)", "TEF Dedicado", frmMensagem.TipoMensagem.MensagemOk, 1)

            End Select
            If mRes > 0 Then Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Marks the latest TEFTransacao row matching the current NSU and authorizer NSU as confirmed
    ''' (Confirmar = 1) and stamps the change date and operator. Without an NSU, or when no row
    ''' matches, nothing is written.
    ''' </summary>
    Public Sub ConfirmarTransacao()
        Dim tRec As New SQLiteData.RecordsetSQLite

        If glTEFNSU = 0 Then Exit Sub

        Dim rec As New SQLiteData.RecordsetSQLite
        ' Single quotes are doubled so the value stays inside the SQL literal. The ORDER BY with
        ' LIMIT 1 picks the newest row when the same pair was recorded more than once.
        rec.Open("SELECT Controle FROM TEFTransacao WHERE NSU = " & glTEFNSU & " AND NSUAutorizador = '" & Replace(fNSUAutorizador, "'", "''") & "' ORDER BY DataHoraTransacao DESC, DataAlt DESC LIMIT 1", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        If Not rec.EOF Then
            tRec.Clear()
            tRec.Add("Confirmar", 1, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tRec.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
            tRec.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
            dbCupomLite.Execute("UPDATE TEFTransacao " & tRec.Update(False) & " where Controle = '" & Replace(rec("Controle").ToString, "'", "''") & "'")

        End If
    End Sub

    ''' <summary>
    ''' Records the current transaction in TEFTransacao. A cancellation updates the original row
    ''' when it is found, or inserts a cancellation row otherwise; a sale inserts a full row. Each
    ''' written Controle is appended to byRetornaControleTEFTransacao.
    ''' </summary>
    Public Sub GravarTransacao(Optional ByRef byRetornaControleTEFTransacao As String = "")
        Dim tRec As New SQLiteData.RecordsetSQLite

        ' Receipt text is encoded with code page IBM860 and stored as Base64, so line breaks and
        ' accented characters survive in a text column.
        Dim mPrimeiraVia As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("IBM860").GetBytes(glTEFPrimeiraVia))
        Dim mSegundaVia As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("IBM860").GetBytes(glTEFSegundaVia))

        Dim mValor As Decimal = fValor

        ' Amount fallback: fValor first, then the recharge value. Example: fValor 0, fValorRecarga
        ' 0, a typed amount of 50 and NomeInstituicao " pix saque " (matched after UCase and Trim)
        ' give mValor 50 and fValorPixTroco 50.
        If mValor = 0 Then mValor = fValorRecarga

        If mValor = 0 And fValorPagamentoDigitado > 0 And UCase(Trim(fNomeInstituicao)) = "PIX SAQUE" Then
            mValor = fValorPagamentoDigitado
            fValorPixTroco = fValorPagamentoDigitado
        End If

        ' These exits come after the amount logic, so fValorPixTroco may already be changed even
        ' when nothing is recorded.
        If glTEFControle = "" Then Exit Sub
        If glTEFNSU = 0 Then Exit Sub
        ' A non-empty cancel NSU, from field type 1321, means the current function was a
        ' cancellation; the original row is looked up by its authorizer NSU.
        If fNSUAutorizadorCancelar <> "" Then 'cancelamento
            tRec.Open("select * from teftransacao where NSUAutorizador = '" & Replace(fNSUAutorizadorCancelar, "'", "''") & "'", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        End If

        ' The original row was found: its cancellation columns are filled in place and Alterado
        ' becomes 2.
        If Not tRec.EOF Then
            tRec.Clear()
            tRec.Add("NSUCancelamento", glTEFNSU, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tRec.Add("NSUAutorizadorCancelamento", Mid(fNSUAutorizador, 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
            ' The mask splits a 14-digit value: YYYYMMDDhhmmss becomes YYYY/MM/DD hh:mm:ss. A
            ' non-numeric value makes CDbl raise, and TEFDedicadoComando catches and logs the
            ' error.
            tRec.Add("DataHoraCancelamento", Format(CDbl(fDataHoraTransacao), "0000/00/00 00:00:00"), SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
            tRec.Add("Alterado", 2, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tRec.Add("StatusSincronizacao", 0, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            tRec.Add("CancelamentoPrimeiraVia", mPrimeiraVia, SQLiteData.RecordsetSQLite.TP.Texto_2)
            tRec.Add("CancelamentoSegundaVia", mSegundaVia, SQLiteData.RecordsetSQLite.TP.Texto_2)
            tRec.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
            tRec.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
            dbCupomLite.Execute("UPDATE TEFTransacao " & tRec.Update(False) & " WHERE Controle = '" & Replace(tRec("Controle").ToString, "'", "''") & "'")
            ' Controles accumulate comma-separated: "" becomes "a", then "a,b" on the next call
            ' with the same variable.
            If byRetornaControleTEFTransacao <> "" Then byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + ","
            byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + tRec("Controle").ToString
        Else

            ' A fresh GUID is the Controle of any inserted row, and it is also what is returned to
            ' the caller.
            Dim guidTefDedicado As Guid = Guid.NewGuid()

            ' No original row was found, so the cancellation is stored as its own row, with the
            ' cancelled authorizer NSU in NSUAutorizador and the cancellation's own NSUs in the
            ' cancellation columns.
            If fNSUAutorizadorCancelar <> "" Then
                tRec.Clear()
                tRec.Add("Controle", guidTefDedicado.ToString(), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("NSUCancelamento", glTEFNSU, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tRec.Add("NSUAutorizadorCancelamento", Mid(fNSUAutorizador, 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("DataHoraCancelamento", Format(CDbl(fDataHoraTransacao), "0000/00/00 00:00:00"), SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                tRec.Add("NSUAutorizador", Mid(Trim(fNSUAutorizadorCancelar), 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("CodigoAutorizadora", Mid(Trim(fCodigoAutorizadora), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("CodigoBandeira", Mid(Trim(fCodigoBandeira), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("NomeBandeira", Mid(TabelaBandeira, 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("Filial", glTblPDVTerminal("Filial"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                tRec.Add("Terminal", glTblPDVTerminal("Codigo"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                tRec.Add("Alterado", 2, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tRec.Add("StatusSincronizacao", 0, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                tRec.Add("CancelamentoPrimeiraVia", mPrimeiraVia, SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("CancelamentoSegundaVia", mSegundaVia, SQLiteData.RecordsetSQLite.TP.Texto_2)
                tRec.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                tRec.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                dbCupomLite.Execute("INSERT INTO TEFTransacao" & tRec.Insert(False))
                If byRetornaControleTEFTransacao <> "" Then byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + ","
                byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + guidTefDedicado.ToString()
            Else
                ' A sale row needs both an NSU and a positive amount; a zero-amount function
                ' records nothing.
                If glTEFNSU <> 0 And mValor > 0 Then
                    tRec.Clear()
                    tRec.Add("Controle", guidTefDedicado.ToString(), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("CodigoBandeira", Mid(Trim(fCodigoBandeira), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("NomeBandeira", Mid(TabelaBandeira, 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("ControleOrigem", glTEFControle, SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("CodigoModalidade", Mid(Trim(fCodigoModalidade), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("NomeModalidade", Mid(Trim(fNomeModalidade), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("NomeInstituicao", Mid(Trim(fNomeInstituicao), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("CNPJCredenciadoraNFCe", Mid(Trim(fCNPJCredenciadoraNFCe), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)

                    tRec.Add("BandeiraNFCe", Mid(Trim(fBandeiraNFCe), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("NumeroAutorizacaoNFCe", Mid(Trim(fNumeroAutorizacaoNFCe), 1, 150), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("NumeroParcelas", Mid(Trim(fNumeroParcelas), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("DataPreDatado", Mid(Trim(fDataPreDatado), 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("PrimeiraParcelaAVisa", Mid(Trim(fPrimeiraParcelaAVisa), 1, 5), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("IntervaloDias", Mid(Trim(fIntervaloDias), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("MesFechadoParcela", Mid(Trim(fMesFechadoParcela), 1, 5), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    ' Trim runs before CDbl so padded library text still converts.
                    tRec.Add("DataHoraTransacao", Format(CDbl(Trim(fDataHoraTransacao)), "0000/00/00 00:00:00"), SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                    tRec.Add("Valor", mValor, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                    tRec.Add("NSU", glTEFNSU, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                    tRec.Add("NSUAutorizador", Mid(Trim(fNSUAutorizador), 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("CodigoAutorizadora", Mid(Trim(fCodigoAutorizadora), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)

                    tRec.Add("Filial", glTblPDVTerminal("Filial"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                    tRec.Add("Terminal", glTblPDVTerminal("Codigo"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                    tRec.Add("Alterado", 1, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                    tRec.Add("StatusSincronizacao", 0, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                    tRec.Add("PrimeiraVia", mPrimeiraVia, SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("SegundaVia", mSegundaVia, SQLiteData.RecordsetSQLite.TP.Texto_2)

                    ' Origem follows the control value: "999999999" gives 1, "999999998" (which
                    ' field 599 can force) gives 2, and anything else gives 0.
                    Select Case glTEFControle
                        Case "999999999"
                            tRec.Add("Origem", 1, SQLiteData.RecordsetSQLite.TP.Inteiro_1) 'cupom fiscal
                        Case "999999998"
                            tRec.Add("Origem", 2, SQLiteData.RecordsetSQLite.TP.Inteiro_1) 'recarga
                        Case Else
                            tRec.Add("Origem", 0, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                    End Select

                    ' Holds the PIX change amount from field 130 or from the PIX SAQUE rule above.
                    tRec.Add("ValorPixTroco", fValorPixTroco, SQLiteData.RecordsetSQLite.TP.Decimal_0)

                    tRec.Add("Bin", fBin, SQLiteData.RecordsetSQLite.TP.Texto_2)
                    tRec.Add("Ultimos4Digitos", fUltimos4Digitos, SQLiteData.RecordsetSQLite.TP.Texto_2)

                    tRec.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                    tRec.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                    dbCupomLite.Execute("INSERT INTO TEFTransacao" & tRec.Insert(False))
                    If byRetornaControleTEFTransacao <> "" Then byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + ","
                    byRetornaControleTEFTransacao = byRetornaControleTEFTransacao + guidTefDedicado.ToString()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the trimmed five-digit card brand code to a display name; unknown or empty codes give
    ''' "". Callers cut the result to 50 characters.
    ''' </summary>
    Private Function TabelaBandeira() As String


        Select Case Trim(fCodigoBandeira)

            Case "00000"
                Return "Outro"
            Case "00001"
                Return "Visa"
            Case "00002"
                Return "Mastercard"
            Case "00003"
                Return "Diners"
            Case "00004"
                Return "American Express"
            Case "00005"
                Return "Sollo"
            Case "00006"
                Return "Sidecard (Redecard)"
            Case "00007"
                Return "Private Label (Redecard)"
            Case "00008"
                Return "Redeshop"
            Case "00009"
                Return "Pão de Açúcar"
            Case "00010"
                Return "Fininvest (Visanet)"
            Case "00011"
                Return "JCB "
            Case "00012"
                Return "Hipercard"
            Case "00013"
                Return "Aura"
            Case "00014"
                Return "Losango"
            Case "00015"
                Return "Sorocred"
            Case "10014"
                Return "Discovery"
        End Select

        Return ""

    End Function

    ''' <summary>
    ''' Runs one library function from start to end. It configures the library, clears
    ''' per-transaction state, formats amount, date and time, starts the function, drives it through
    ''' ExecTEFDedicado and, when both receipt copies came back, writes the tra file and the
    ''' TEFTransacao row. Returns False only when the exchange fails.
    ''' </summary>
    Public Function TEFDedicadoComando(ByVal Funcao As Long, ByVal pValor As String, ByVal pCuponFiscal As String, ByVal pDataFiscal As String, ByVal pHorario As String, ByVal pOperador As String, ByVal pParamAdic As String, ByVal byControle As String, Optional ByVal byForm As Object = 1, Optional ByRef byRetornaControleTEFTransacao As String = "") As Boolean

        ' Configures the library if that has not happened yet; the result is not checked here, and
        ' an unconfigured library shows up as code -1 in ExecTEFDedicado.
        Call TEFDedicadoInicializa()
        ' Clearing the copies and captured fields keeps values from a previous function out of
        ' this transaction's row.
        glTEFPrimeiraVia = ""
        glTEFSegundaVia = ""

        fCodigoBandeira = ""
        fDataHoraTransacao = ""
        fCodigoModalidade = ""
        fNomeModalidade = ""
        fNomeInstituicao = ""
        fNSUAutorizador = ""
        fNSUAutorizadorCancelar = ""
        fCodigoAutorizadora = ""

        fCNPJCredenciadoraNFCe = ""
        fBandeiraNFCe = ""
        fNumeroAutorizacaoNFCe = ""
        fNumeroParcelas = ""
        fDataPreDatado = ""
        fPrimeiraParcelaAVisa = ""
        fIntervaloDias = ""
        fMesFechadoParcela = ""
        fBin = ""
        fUltimos4Digitos = ""

        ' A numeric amount is normalized to two decimals in the current culture, so 12.5 is sent
        ' as 12.50; a non-numeric pValor is sent as given and fValor keeps its old value.
        If IsNumeric(pValor) Then
            pValor = Format(CDbl(pValor), "0.00")
            fValor = CDec(Format(CDbl(pValor), "0.00"))
        End If

        'Switch para habilitar e desabilitar a exibição popup do QRCode
        ' Para exibir o QRCode em Popup o CaldaRio deve enviar a String;{DevolveStringQRCode=1}
        If GetSetting("Compumate", "CaldaRio", "PixQRCodeTela", "False") = "True" Then
            pParamAdic = pParamAdic + ";{DevolveStringQRCode=1}"
        End If


        glTEFCupomFiscal = pCuponFiscal
        ' CDate must be able to parse the inputs; callers pass Today and TimeOfDay, which become
        ' yyyyMMdd and HHmmss.
        glTEFDataFiscal = Format(CDate(pDataFiscal), "yyyyMMdd")
        glTEFHorario = Format(CDate(pHorario), "HHmmss")

        glTEFControle = byControle

        Dim mRetorno As Long
        mRetorno = IniciaFuncaoSiTefInterativo(Funcao, pValor, pCuponFiscal, glTEFDataFiscal, glTEFHorario, pOperador, pParamAdic)
        ' glTEFBloquear stays True while the interactive exchange runs and is cleared on both
        ' return paths below.
        glTEFBloquear = True

        If Not ExecTEFDedicado(Funcao) Then
            glTEFBloquear = False
            Return False
        End If

        ' Both copies are required; with only one, neither the tra file nor the database row is
        ' written.
        If Trim(glTEFPrimeiraVia) <> "" And Trim(glTEFSegundaVia) <> "" Then
            Call TEFDedicadoGravaArquivo()
            ' Database errors are logged and swallowed, so the function still returns True after a
            ' completed exchange.
            Try
                Call GravarTransacao(byRetornaControleTEFTransacao)
            Catch ex As Exception
                Call glCommander.GravarLog("Erro na função TEFDedicado GravarTransacao(): " & ex.Message, True, "", "")
            End Try
        End If

        glTEFBloquear = False
        Return True

    End Function

    ''' <summary>
    ''' Interactive loop with the library. Each pass gets a result code, a field type and a command;
    ''' the field type decides which value is captured, the command decides what UI is shown and
    ''' what Buffer and Continua go back. Returns True only on result 0.
    ''' </summary>
    Public Function ExecTEFDedicado(ByVal byFuncao As Long) As Boolean

        Dim mForm As String
        Dim mFuncao As String = ""
        Dim mAguarde As String = ""
        Dim mPixKey As String
        Dim mRetorno As String
        Dim mRes As Long

        ' glTEFESC is set to 27 outside this method when Escape is pressed; clearing it here keeps
        ' an earlier key press from cancelling the new flow.
        glTEFESC = 0
        ' The library writes into this string, so it must exist with enough length before the
        ' first call.
        Buffer = Space(20000)

        Do
            ' The ByRef arguments are overwritten on every pass, so the field and command handling
            ' below always refers to this call's data.
            mRes = ContinuaFuncaoSiTefInterativo(Comando, TipoCampo, TamMinimo, TamMaximo, Buffer, TamBuffer, Continua)
            ' Pending window messages, including key presses, are processed between library calls
            ' so the UI keeps responding.
            Application.DoEvents()

            Select Case mRes
                ' 10000 means more interaction is needed; Continua is reset to 0 and the field and
                ' command handling below runs.
                Case 10000
                    Continua = 0
                ' Success ends the loop before any field or command handling, so nothing in Buffer
                ' from this last call is read.
                Case 0
                    ExecTEFDedicado = True
                    Exit Do
                Case -1
                    Call PDV.MsgBoxNovo("Módulo não Inicializado.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                Case -2
                    Call PDV.MsgBoxNovo("Operação cancelada pelo operador.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                Case -3
                    Call PDV.MsgBoxNovo("Fornecida uma modalidade  inválida.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                Case -4
                    Call PDV.MsgBoxNovo("Falta de memória para rodar a função.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                Case -5   ' /* Não usado na versão Dedicada */
                    Exit Do ' Presente por compatibilidade com a CliSiTef Normal
                Case -6
                    Call PDV.MsgBoxNovo("Operação cancelada pelo usuário.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                ' Any positive code is treated as a refusal and ends the loop with the default
                ' False.
                Case Is > 0
                    Call PDV.MsgBoxNovo("Negada pelo autorizador.", "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
                Case Else
                    Call PDV.MsgBoxNovo("Erro Interno SiTef: " & mRes, "TEF", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Exit Do
            End Select

            If fHabilitarLog Then glCommander.GravarLog("Comando: " & Comando & "; " & TipoCampo & ": " & ProcessarBuffer(Buffer), True, "", "")

            ' Field types capture returned values into class fields for GravarTransacao and
            ' printing. Buffer is cut at the first NUL by ProcessarBuffer.
            Select Case TipoCampo
                Case 100
                    fCodigoModalidade = ProcessarBuffer(Buffer)
                Case 101
                    fNomeModalidade = ProcessarBuffer(Buffer)
                Case 105
                    fDataHoraTransacao = ProcessarBuffer(Buffer)
                ' Shows the raw Buffer (not cut at NUL), then blanks it.
                Case 120 '//mensagem a exibir
                    If mAguarde = "" Then
                        mForm = "TEF"
                    Else
                        mForm = mAguarde
                    End If
                    Call PDV.MsgBoxNovo(Buffer, mForm, frmMensagem.TipoMensagem.MensagemOk, 1)
                    Buffer = Space(20000)
                Case 121
                    glTEFPrimeiraVia = Trim(ProcessarBuffer(Buffer))
                Case 122
                    glTEFSegundaVia = Trim(ProcessarBuffer(Buffer))
                Case 130
                    mPixKey = ProcessarBuffer(Buffer)
                    ' Field 130 is stored as PIX change only when numeric; other text is ignored.
                    If IsNumeric(mPixKey) Then
                        fValorPixTroco = mPixKey
                    End If
                Case 133
                    ' A cf file is written only if a receipt copy has already arrived by this
                    ' point; recovery uses it to detect printing that never started.
                    glTEFNSU = Trim(ProcessarBuffer(Buffer))
                    If Trim(glTEFPrimeiraVia) <> "" Or Trim(glTEFSegundaVia) <> "" Then
                        Call TEFDedicadoGravaArquivoFim()
                    End If
                Case 134
                    fNSUAutorizador = ProcessarBuffer(Buffer)
                Case 136
                    fBin = ProcessarBuffer(Buffer)
                Case 132
                    fCodigoBandeira = ProcessarBuffer(Buffer)
                Case 140
                    fDataPreDatado = ProcessarBuffer(Buffer)
                Case 156
                    fNomeInstituicao = ProcessarBuffer(Buffer)
                Case 158
                    fCodigoAutorizadora = ProcessarBuffer(Buffer)
                ' 505 and 507-509 do nothing here; their values are captured from the operator's
                ' answer under command 30.
                Case 505
                Case 506
                    ' For 506, Buffer is only trusted when no prompt is pending (command 0).
                    If Comando = 0 Then
                        fDataPreDatado = ProcessarBuffer(Buffer)
                    End If
                Case 507
                Case 508
                Case 509

                Case 591
                    mRetorno = ProcessarBuffer(Buffer)
                    If IsNumeric(mRetorno) Then
                        ' The value comes in hundredths: "1500" gives 15.
                        fValorRecarga = CDec(mRetorno) / 100
                    End If

                Case 599
                    ' Switching the control value makes GravarTransacao record Origem 2 and
                    ' changes the file names used afterwards.
                    If glTEFControle <> "999999998" Then
                        glTEFControle = "999999998"
                    End If

                Case 950
                    fCNPJCredenciadoraNFCe = ProcessarBuffer(Buffer)
                Case 951
                    fBandeiraNFCe = ProcessarBuffer(Buffer)
                Case 952
                    fNumeroAutorizacaoNFCe = ProcessarBuffer(Buffer)
                Case 1190
                    fUltimos4Digitos = ProcessarBuffer(Buffer)

                Case 1321
                    fNSUAutorizadorCancelar = ProcessarBuffer(Buffer)
            End Select

            ' An Escape flag survives only during commands 23 and 52 or function 122, which are
            ' the places that check it below.
            If Comando <> 23 And byFuncao <> 122 And Comando <> 52 Then
                glTEFESC = 0
            End If

            Select Case Comando
                Case 0
                    Buffer = Space(20000) ' Flushes the Buffer
                Case 1, 2, 3
                    ' Commands 1-3 send their text to the status display; 11-13 clear it.
                    TEF.TEFSetaMensagem(ProcessarBuffer(Buffer), False, "", "")
                    Buffer = Space(20000) ' Flushes the Buffer
                Case 4
                    ' Command 4 saves the title shown on the next menu; command 14 clears it.
                    mFuncao = Buffer
                    Buffer = Space(20000) ' Flushes the Buffer
                Case 11, 12, 13
                    TEF.TEFSetaMensagem("", False, "", "")
                    Buffer = Space(20000) ' Flushes the Buffer
                Case 14
                    ' Flushes the Buffer
                    mFuncao = ""
                    Buffer = Space(20000)
                Case 15
                    ' Command 15 saves a caption used as the dialog title until command 16 clears
                    ' it; without one, dialogs are titled "TEF".
                    mAguarde = Buffer
                    Buffer = Space(20000)
                Case 16 '//sair da msg aguarde
                    mAguarde = ""
                    Buffer = Space(20000)
                Case 20 '//obtem confirmação
                    If mAguarde = "" Then
                        mForm = "TEF"
                    Else
                        mForm = mAguarde
                    End If
                    ' The answer goes back padded to the full buffer: "0" for Yes, "1" for No.
                    If PDV.MsgBoxNovo(Buffer, mForm, frmMensagem.TipoMensagem.MensagemYesNo, 1) = DialogResult.Yes Then
                        Buffer = glCommander.CFixo("0", 20000, "T")
                    Else
                        Buffer = glCommander.CFixo("1", 20000, "T")
                    End If
                Case 21 '//menu
                    ' NULs become spaces so Split sees the whole list, and only non-blank entries
                    ' reach the combo box.
                    Buffer = Replace(Buffer, Chr(0), " ")
                    Dim itens() As String = Split(Buffer, ";")
                    Dim mFormAberto As Form
                    ' The first open form owns the menu dialog. With no open forms, the menu is
                    ' skipped and Buffer is sent back unchanged.
                    mFormAberto = System.Windows.Forms.Application.OpenForms().Cast(Of Form).FirstOrDefault
                    If Not mFormAberto Is Nothing Then
                        ' When called off the UI thread, the same menu logic runs through Invoke
                        ' on the owner form.
                        If mFormAberto.InvokeRequired Then
                            mFormAberto.Invoke(Sub()
                                                   Using frmMenu As New frmTEFMenu
                                                       With frmMenu
                                                           .Combo1.Items.Clear()
                                                           For i As Long = 0 To UBound(itens)
                                                               If Trim(itens(i)) <> "" Then
                                                                   .Combo1.Items.Add(itens(i))
                                                               End If
                                                           Next
                                                           .Combo1.SelectedIndex = 0
                                                           .lblTitulo.Text = mFuncao
                                                           glTEFBuffer = Buffer
                                                           glTETContinua = Continua
                                                           .pbTef = Me
                                                           ' When glTerminalSelfCheckout is -1, the first
                                                           ' option is chosen without showing the menu by
                                                           ' sending "1" with Continua 0.
                                                           If glTerminalSelfCheckout = -1 Then
                                                               Continua = 0
                                                               Buffer = "1"
                                                           Else
                                                               .ShowDialog(mFormAberto)
                                                               Continua = glTETContinua
                                                               Buffer = glTEFBuffer
                                                           End If
                                                       End With
                                                   End Using
                                               End Sub)
                        Else
                            Using frmMenu As New frmTEFMenu
                                With frmMenu
                                    .Combo1.Items.Clear()
                                    For i As Long = 0 To UBound(itens)
                                        If Trim(itens(i)) <> "" Then
                                            .Combo1.Items.Add(itens(i))
                                        End If
                                    Next
                                    .Combo1.SelectedIndex = 0
                                    .lblTitulo.Text = mFuncao
                                    glTEFBuffer = Buffer
                                    glTETContinua = Continua
                                    .pbTef = Me
                                    If glTerminalSelfCheckout = -1 Then
                                        Continua = 0
                                        Buffer = "1"
                                    Else
                                        .ShowDialog(mFormAberto)
                                        Continua = glTETContinua
                                        Buffer = glTEFBuffer
                                    End If

                                End With
                            End Using
                        End If
                    End If
                Case 22 '//Exibe mensagem
                    If mAguarde = "" Then
                        mForm = "TEF"
                    Else
                        mForm = mAguarde
                    End If
                    ' Messages over 150 characters, after trailing spaces are removed, go to a
                    ' larger form where LF becomes CRLF for display; shorter ones use a message
                    ' box.
                    If Len(RTrim(Buffer)) > 150 Then
                        Dim frm As New frmTEFmsg
                        frm.lblTitulo.Text = mForm
                        frm.text1.Text = Replace(Buffer, vbLf, vbCrLf)
                        frm.ShowDialog()
                    Else
                        Call PDV.MsgBoxNovo(Buffer, mForm, frmMensagem.TipoMensagem.MensagemOk, 1)
                    End If
                    Buffer = Space(20000)
                Case 23
                    ' During command 23, an Escape press cancels the flow by sending Continua -1
                    ' with a blank buffer.
                    If glTEFESC = 27 Then
                        Continua = -1

                        Buffer = Space(20000)
                        glTEFESC = 0
                    End If
                Case 29
                    ' For 4153, 4154 and 4156 no prompt is shown; an empty buffer goes back with
                    ' the last stored Continua. Other field types open the input form.
                    Select Case TipoCampo
                        Case 4153
                            Continua = glTETContinua
                            Buffer = Space(20000)
                        Case 4154
                            Continua = glTETContinua
                            Buffer = Space(20000)
                        Case 4156
                            Continua = glTETContinua
                            Buffer = Space(20000)
                        Case Else
                            ' The form is built inside the factory passed to PDV.ExibirModal; its
                            ' answer is read from glTEFBuffer and glTETContinua after the call
                            ' returns.
                            PDV.ExibirModal(Function()
                                                Dim frm As New frmTEFLeCampo
                                                Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm)
                                                glTEFBuffer = Buffer
                                                frm.Text = "TEF Dedicado - Informe a Solicitação"
                                                frm.lblTitulo.Text = ProcessarBuffer(Buffer)
                                                glTETContinua = Continua
                                                frm.pbTef = Me
                                                Return frm
                                            End Function)
                            Continua = glTETContinua
                            Buffer = glTEFBuffer

                    End Select

                Case 30
                    PDV.ExibirModal(Function()
                                        Dim frm As New frmTEFLeCampo
                                        Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm)
                                        glTEFBuffer = Buffer
                                        frm.Text = "TEF Dedicado - Informe a Solicitação"
                                        frm.lblTitulo.Text = ProcessarBuffer(Buffer)
                                        glTETContinua = Continua
                                        frm.pbTef = Me
                                        Return frm
                                    End Function)

                    If fHabilitarLog Then glCommander.GravarLog("mfrmTEFLeCampo Comando: " & Comando & "; " & TipoCampo & ": " & ProcessarBuffer(glTEFBuffer), True, "", "")

                    ' Installment values are kept only when the operator confirmed, which shows up
                    ' as glTETContinua 0.
                    If TipoCampo = "505" And glTETContinua = 0 Then
                        fNumeroParcelas = ProcessarBuffer(glTEFBuffer)
                    End If

                    If TipoCampo = "506" And glTETContinua = 0 Then
                        fDataPreDatado = glCommander.SoNumeros(ProcessarBuffer(glTEFBuffer), "")
                        If fHabilitarLog Then glCommander.GravarLog("mfrmTEFLeCampo fDataPreDatado: " & fDataPreDatado, True, "", "")
                        ' When the typed answer has no digits, the digits of the original prompt
                        ' buffer are used instead.
                        If Trim(fDataPreDatado) = "" Then
                            fDataPreDatado = glCommander.SoNumeros(ProcessarBuffer(Buffer), "")
                            If fHabilitarLog Then glCommander.GravarLog("mfrmTEFLeCampo fDataPreDatado2: " & fDataPreDatado, True, "", "")
                        Else
                            If fHabilitarLog Then glCommander.GravarLog("mfrmTEFLeCampo fDataPreDatado: " & fDataPreDatado & " não esta em branco", True, "", "")
                        End If

                    End If

                    If TipoCampo = "507" And glTETContinua = 0 Then
                        fPrimeiraParcelaAVisa = ProcessarBuffer(glTEFBuffer)
                    End If

                    If TipoCampo = "508" And glTETContinua = 0 Then
                        fIntervaloDias = ProcessarBuffer(glTEFBuffer)
                    End If

                    If TipoCampo = "509" And glTETContinua = 0 Then
                        fMesFechadoParcela = ProcessarBuffer(glTEFBuffer)
                    End If

                    Continua = glTETContinua
                    Buffer = glTEFBuffer

                Case 31
                    ' Cheque and boleto forms (commands 31 and 35) are opened with ShowDialog
                    ' directly instead of through PDV.ExibirModal.
                    Dim frm31 As New frmTEFLeCampoCheque
                    Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm31)
                    glTEFBuffer = Buffer
                    frm31.Text = "TEF Dedicado - Informe a Solicitação"
                    frm31.lblTefDedicado.Text = ProcessarBuffer(Buffer)
                    glTETContinua = Continua
                    frm31.pbTef = Me
                    frm31.ShowDialog()

                    Continua = glTETContinua
                    Buffer = glTEFBuffer

                Case 34
                    ' Command 34 is a money field: TEFConfiguraCampo sets it to two decimals,
                    ' right-aligned.
                    PDV.ExibirModal(Function()
                                        Dim frm34 As New frmTEFLeCampo
                                        Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm34)
                                        glTEFBuffer = Buffer
                                        frm34.Text = "TEF Dedicado - Informe a Solicitação"
                                        frm34.lblTitulo.Text = ProcessarBuffer(Buffer)
                                        glTETContinua = Continua
                                        frm34.pbTef = Me
                                        Return frm34
                                    End Function)

                    ' The typed amount under field 145 becomes fValorPagamentoDigitado, which
                    ' GravarTransacao uses for PIX SAQUE.
                    If TipoCampo = 145 Then
                        fValorPagamentoDigitado = ProcessarBuffer(glTEFBuffer)
                    End If

                    Continua = glTETContinua
                    Buffer = glTEFBuffer

                Case 35
                    Dim frm As New frmTEFLeCampoBoleto
                    Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm)
                    glTEFBuffer = Buffer
                    frm.Text = "TEF Dedicado - Informe a Solicitação"
                    frm.lblTefDedicado.Text = ProcessarBuffer(Buffer)
                    glTETContinua = Continua
                    frm.pbTef = Me
                    frm.ShowDialog()

                    Continua = glTETContinua
                    Buffer = glTEFBuffer
                Case 41 '//obtem confirmação
                    ' Command 41 opens the same form as command 30, but TEFConfiguraCampo masks
                    ' the typing with "*".
                    PDV.ExibirModal(Function()
                                        Dim frm As New frmTEFLeCampo
                                        Call TEFConfiguraCampo(Comando, TipoCampo, TamMaximo, TamMinimo, frm)
                                        glTEFBuffer = Buffer
                                        frm.Text = "TEF Dedicado - Informe a Solicitação"
                                        frm.lblTitulo.Text = ProcessarBuffer(Buffer)
                                        glTETContinua = Continua
                                        frm.pbTef = Me
                                        Return frm
                                    End Function)
                    Continua = glTETContinua
                    Buffer = glTEFBuffer
                Case 50
                    ' The QR text from the buffer goes to the status display, with a prompt that
                    ' depends on whether glTerminalSelfCheckout is 1.
                    If glTerminalSelfCheckout = 1 Then
                        Call TEF.TEFSetaMensagem("Realize a leitura do QR Code utilizando o Smartphone", True, ProcessarBuffer(Buffer), "")
                    Else
                        Call TEF.TEFSetaMensagem("Solicite a leitura do QR Code na tela utilizando o Smartphone", True, ProcessarBuffer(Buffer), "")
                    End If
                    Buffer = Space(20000)
                    ' The half-second pause spaces out the next library call while the QR code is
                    ' on screen.
                    System.Threading.Thread.Sleep(500)
                Case 52 '//fechar msg qrcode
                    TEF.TEFSetaMensagem(ProcessarBuffer(Buffer), False, "", "")
                    Buffer = Space(20000) ' Flushes the Buffer
                    ' Command 52 also honors Escape, ending the flow with Continua -1.
                    If glTEFESC = 27 Then
                        Continua = -1
                        Buffer = Space(20000)
                        glTEFESC = 0
                    End If
                Case 51
                    TEF.TEFSetaMensagem("", True, "", "")
                    Buffer = Space(20000)
                ' The commands listed without code are accepted with no action; Buffer and
                ' Continua go back unchanged.
                Case 5 '// |                            Implementados no Método: Leitura dos Trilhos do Cartão                           |
                Case 6 '// | Os Comandos de 5 a 9 podem ser recebidos apenas quando a função 20 possuir o Parâmetro de Entrada 4. |--> '//ignorados nesta versão
                Case 7
                Case 8
                Case 9
                Case 10
                Case 17 '//libera menu com string de entrada opcao:
                Case 18 '//clise
                Case 19 '//opemv
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28
                Case 32
                Case 33
            End Select

            ' Under function 122, Escape cancels at any command, and the status message is cleared
            ' as well.
            If byFuncao = 122 Then

                If glTEFESC = 27 Then
                    Continua = -1
                    Buffer = Space(20000)
                    glTEFESC = 0

                    Call TEF.TEFSetaMensagem("", True, "", "")


                End If
            End If

        Loop

    End Function

    ''' <summary>
    ''' Returns the text before the first NUL, so "ABC" followed by a NUL and padding gives "ABC".
    ''' With no NUL, the whole string is returned, trailing spaces included, which is why some
    ''' callers Trim the result.
    ''' </summary>
    Public Function ProcessarBuffer(ByVal byBuffer As String) As String

        Dim Pos As Long
        Pos = InStr(byBuffer, Chr(0))

        If Pos > 0 Then
            Return Mid(byBuffer, 1, Pos - 1)
        Else
            Return byBuffer
        End If

    End Function

    ''' <summary>
    ''' Prepares an input form for a prompt. The command picks the form class (cheque for 31, boleto
    ''' for 35, generic otherwise) and sets length and type limits; commands 30, 34 and 41 and field
    ''' types 505 and 500 adjust the generic form's text box. Each cast requires byForm to be of the
    ''' matching class.
    ''' </summary>
    Public Sub TEFConfiguraCampo(ByVal byComando As Long, ByVal byTipoCampo As Long, ByVal byTamMax As Integer, ByVal byTamMin As Integer, ByVal byForm As Object)

        Select Case byComando

            Case 31
                CType(byForm, frmTEFLeCampoCheque).txtCampo.MaxLength = byTamMax
                CType(byForm, frmTEFLeCampoCheque).TamMin = byTamMin
                CType(byForm, frmTEFLeCampoCheque).TamMax = byTamMax
                CType(byForm, frmTEFLeCampoCheque).TipoCampo = byTipoCampo

            Case 35
                CType(byForm, frmTEFLeCampoBoleto).txtCampo.MaxLength = byTamMax
                CType(byForm, frmTEFLeCampoBoleto).TamMin = byTamMin
                CType(byForm, frmTEFLeCampoBoleto).TamMax = byTamMax
                CType(byForm, frmTEFLeCampoBoleto).TipoCampo = byTipoCampo

            Case Else
                CType(byForm, frmTEFLeCampo).txtCampo.MaxLength = byTamMax
                CType(byForm, frmTEFLeCampo).TamMin = byTamMin
                CType(byForm, frmTEFLeCampo).TamMax = byTamMax
                CType(byForm, frmTEFLeCampo).TipoCampo = byTipoCampo
        End Select

        ' Command 30 takes plain left-aligned text, 34 takes a two-decimal right-aligned amount,
        ' and 41 takes masked text.
        Select Case byComando


            Case 30
                CType(byForm, frmTEFLeCampo).txtCampo.TipoCampo = 0
                CType(byForm, frmTEFLeCampo).txtCampo.CasasDecimais = 0
                CType(byForm, frmTEFLeCampo).txtCampo.TextAlign = HorizontalAlignment.Left


            Case 34
                CType(byForm, frmTEFLeCampo).txtCampo.TipoCampo = 1
                CType(byForm, frmTEFLeCampo).txtCampo.CasasDecimais = 2
                CType(byForm, frmTEFLeCampo).txtCampo.TextAlign = HorizontalAlignment.Right

            Case 41
                CType(byForm, frmTEFLeCampo).txtCampo.TipoCampo = 0
                CType(byForm, frmTEFLeCampo).txtCampo.CasasDecimais = 0
                CType(byForm, frmTEFLeCampo).txtCampo.TextAlign = HorizontalAlignment.Left
                CType(byForm, frmTEFLeCampo).txtCampo.PasswordChar = "*"

        End Select

        ' Most field types keep the settings above; only 505 (whole number, left-aligned) and 500
        ' (masked) change the text box.
        Select Case byTipoCampo
            Case -1, 0
            Case 130
                'Campo 130 - Valor valido para inserir troco de pix.

            Case 146
            Case 147
            Case 500 To 516
                Select Case byTipoCampo
                    Case 508 'PDV_DIGITAR_DIAS_PARCELAS
                    Case 511 'PDV_CODIGO_OPERADORA_VALE
                    Case 515 'PDV_ENABLE_PAGAR_TROCO_DINHEIRO
                    Case 516 'PDV_N_DIGITOS_ULTIMOS_DIGITOS

                    Case 505
                        CType(byForm, frmTEFLeCampo).txtCampo.TipoCampo = 1
                        CType(byForm, frmTEFLeCampo).txtCampo.CasasDecimais = 0
                        CType(byForm, frmTEFLeCampo).txtCampo.TextAlign = HorizontalAlignment.Left

                    Case 500
                        CType(byForm, frmTEFLeCampo).txtCampo.PasswordChar = "*"

                    Case 506, 512, 513, 514
                    Case Else

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Prints each non-empty receipt copy in turn through glFiscal.ecf_ImprimirTexto, blocking
    ''' keyboard input while printing. Returns False as soon as one print fails, leaving input
    ''' blocked for the caller to release.
    ''' </summary>
    Public Function TEFDedicadoImprimeVinculadoCartao(ByVal byValor As Double, Optional ByVal byControle As String = "", Optional ByVal byCondicaoPgto As Long = 0, Optional ByVal byTituloComprovante As String = "C O M P R O V A N T E   T E F") As Boolean
        Dim mSegunda As Byte
        mSegunda = 0

        ' mSegunda counts the non-empty copies (0 to 2) and sets how many times the loop runs.
        If glTEFPrimeiraVia <> "" Then
            mSegunda = mSegunda + 1
        End If
        If glTEFSegundaVia <> "" Then
            mSegunda = mSegunda + 1
        End If
        Dim i As Long
        Dim mImprimirViaClienteTef As Boolean = True

        If mSegunda > 0 Then
            ' The question is asked only when configured and when glTerminalSelfCheckout is 0; a
            ' No marks the customer copy for the ImprimirSegunda rule below.
            If glQuestionarImprimirViaClienteTEF And glTerminalSelfCheckout = 0 Then
                If PDV.MsgBoxNovo("Imprimir via do cliente?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 2) = DialogResult.No Then
                    mImprimirViaClienteTef = False
                End If
            End If
        End If

        'Quando estiver em modo debug nunca bloquear o teclado
        'Essa opção os desenvolvedores usaram por bloquear o teclado no estabelecimento deles e acabar a manutenção não conseguia acessar.
        If System.Diagnostics.Debugger.IsLogging Then
        Else
            Call PDV.BlockInput(1)
        End If

        Call TEF.TEFSetaMensagem("Imprimindo Cupom Tef...", False, "", "")
        Call PDV.DoEvents()
        Dim mTef As String = ""
        Dim mTef2Via As Boolean = False

        For i = 1 To mSegunda

            ' With a single copy, the loop runs once and prints whichever copy is filled; with
            ' two, the first copy is printed before the second.
            If i = 1 Then
                If glTEFPrimeiraVia <> "" Then mTef = glTEFPrimeiraVia
                If glTEFPrimeiraVia = "" Then mTef = glTEFSegundaVia
            End If

            If i = 2 Then
                If glTEFSegundaVia <> "" Then mTef = glTEFSegundaVia
                If glTEFSegundaVia = "" Then mTef = glTEFPrimeiraVia
            End If

            ' When the BIN promotion flag is on, the BIN, the last four digits and the
            ' authorization number are appended, each padded on the left to a fixed width.
            If glTemPromocaoScanntechBin Then
                mTef = mTef & vbLf & "             BIN: " & fBin.PadLeft(6, " "c) & "   " & vbLf & vbNullChar
                mTef = mTef & vbLf & "           Ult. Dig.: " & fUltimos4Digitos.PadLeft(4, " "c) & " " & vbLf & vbNullChar
                mTef = mTef & vbLf & "            Aut.: " & fNumeroAutorizacaoNFCe.PadLeft(6, " "c) & "   " & vbLf & vbNullChar
            End If

            Dim ImprimirSegunda As Boolean = False

            ' A copy is treated as the establishment copy when its text carries either marker, or
            ' when an earlier pass already printed a customer copy.
            If InStr(mTef, "VIA-ESTABELECIMENTO") > 0 Or InStr(mTef, "VIA ESTABELECIMENTO") > 0 Or mTef2Via Then

                If glTerminalSelfCheckout = 1 Or glTEFImprimirViaEstabelecimento = False Then
                    ImprimirSegunda = True
                End If

            Else
                ' Customer copy: ImprimirSegunda is set when the operator declined it on an
                ' attended terminal, or when it goes with the NFC-e and a control value was given.
                ' mTef2Via then makes the next pass count as the establishment copy.
                If (glTerminalSelfCheckout = 0 And mImprimirViaClienteTef = False) Or (glTEFViaDoClienteJuntoNFCe = True And byControle <> "") Then
                    ImprimirSegunda = True
                End If
                mTef2Via = True

            End If

            If Not glFiscal.ecf_ImprimirTexto(mTef, byControle, 0, True, False, "", "TEF", ImprimirSegunda, byTituloComprovante, PDV.glImprimirCabecalhoRodapeComprovanteTEF) Then
                Return False
            End If

            ' Between copies the operator is told which copy to tear off before the next one
            ' prints.
            If i <> mSegunda Then
                Call TEF.TEFSetaMensagem("Destaque a " & i & "ª Via", False, "", "")
                Call PDV.DoEvents()
                Call TEF.TEFSetaMensagem("Imprimindo Cupom Tef...", False, "", "")
                Call PDV.DoEvents()
            End If
        Next

        Call PDV.BlockInput(0)
        Return True

    End Function

    Public Sub TEFFimTransacao()
    End Sub

    ''' <summary>
    ''' Reads a value typed on the pinpad. The input block is "01", the minimum and maximum lengths
    ''' as two digits each, then the prompt padded to 32 and the confirmation text padded to 16; for
    ''' lengths 4 and 8 it starts "010408". The result is the output text after its first four
    ''' characters.
    ''' </summary>
    Public Function ObtemDadoPinpad(ByVal byMensagem_32 As String, ByVal byMensagemConfirmacao_16 As String, ByVal byTamanhoMinimoCampo As Integer, ByVal byTamanhoMaximoCampo As Integer) As String

        Dim mRes As String = ""
        Dim mChave As String = ""
        Dim mEntrada As String = ""
        Dim mSaida As String = ""
        Dim mRetorno As String = ""

        mEntrada = Format(CInt(1), "00")
        mEntrada = mEntrada & Format(CInt(byTamanhoMinimoCampo), "00")
        mEntrada = mEntrada & Format(CInt(byTamanhoMaximoCampo), "00")
        mEntrada = mEntrada & glCommander.CFixo(byMensagem_32, 32, "T")
        mEntrada = mEntrada & glCommander.CFixo(byMensagemConfirmacao_16, 16, "T")

        ' Keyboard input is blocked only around the pinpad call and released right after it.
        Call PDV.BlockInput(1)

        Call TEFDedicadoInicializa()
        ' The library writes its answer into this 670-character string.
        Buffer = Space(670)
        mRetorno = ObtemDadoPinPadDiretoEx(mRes, mChave, mEntrada, Buffer)

        Call PDV.BlockInput(0)

        ' Any result other than "0" or "-2" is logged and followed by function 670 under control
        ' "999999999", shown behind a waiting message.
        If mRetorno <> "-2" And mRetorno <> "0" Then
            If fHabilitarLog Then glCommander.GravarLog("TEFNovoObtemDadoPinpad mRetorno: " & mRetorno, True, "", "")
            Dim frm As New frmMensagem("Aguarde", "TEF", frmMensagem.TipoMensagem.Mensagem, 1)
            frm.Show()
            Call TEFDedicadoComando(670, 0, 0, Today, TimeOfDay, glNomeOperador, "", 999999999, 1, "")
            frm.Dispose()
        End If

        ' Buffer is the shared class field, so if function 670 ran, this reads what
        ' ExecTEFDedicado left in it. Non-empty output loses its first four characters; an empty
        ' result is returned as "".
        mSaida = Trim(ProcessarBuffer(Buffer))

        If mSaida <> "" Then
            mSaida = Mid(mSaida, 5)
        End If

        Return mSaida

    End Function

End Class
