' Waits for a sale to sync, asks the back office to create titles when needed, then produces
' boletos on a background thread while the form shows progress. GerarBoleto runs on fThread and
' reports only through the fields fMensagem, fFecharOK, fFecharCancelar and fArquivoBoletosJuntos.
' Timer1 polls those fields on the UI thread, copies the message to the label, previews the merged
' PDF and closes the form. Activated starts the thread and the timer once. The thread must set
' exactly one of the two close flags, or the timer keeps polling.
Imports System.IO
Imports System.Threading

Public Class frmBoletoGerar
    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag keeps fThread.Start from
    ''' being called twice, which would throw.
    ''' </summary>
    Dim fAtivo As Boolean = False
    Private fControleMovimento As String
    ''' <summary>
    ''' Created along with the form, so each form instance can run GerarBoleto only once.
    ''' </summary>
    Dim fThread = New Thread(AddressOf GerarBoleto)
    ''' <summary>
    ''' Set by the worker on success and read by Timer1_Tick, which then previews the PDF and
    ''' returns DialogResult.OK.
    ''' </summary>
    Dim fFecharOK As Boolean = False
    ''' <summary>
    ''' Set by the worker on any failure, or by Esc, and read by the timer to abort the thread and
    ''' return DialogResult.Cancel.
    ''' </summary>
    Dim fFecharCancelar As Boolean = False
    Private fMensagem As String
    ''' <summary>
    ''' Remains empty when no PDF was written, as in print mode 2, so the timer skips the preview.
    ''' </summary>
    dim fArquivoBoletosJuntos as String = ""

    Sub New(ByVal byControleMovimento As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.fAtivo = False
		Me.fControleMovimento = byControleMovimento
        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        lblMensagem.ForeColor = glCaldaRioCor
    End Sub

    Private Sub frmBoletoGerar_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If fAtivo Then Exit Sub
        fAtivo = True
        fThread.Start()
        Timer1.Start()
    End Sub

    Private Sub frmBoletoGerar_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' The form closes on the next timer tick even while the worker is still polling.
            fFecharCancelar = True
        End If

    End Sub

    Private Sub frmBoletoGerar_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Every failure path sets fFecharCancelar before Exit Sub, and only the end sets fFecharOK;
    ''' the form waits until one of them is set.
    ''' </summary>
    Public Sub GerarBoleto()
        Dim fRecMovimento = New SQLiteData.RecordsetSQLite
        Dim fRec = New CentralCompumate.Net.Recordset
        Dim rec2 = new CentralCompumate.Net.Recordset
        Dim fSql As String
        Dim fArquivo As String
        Dim fArquivosJuntar As String = ""
        Dim fImprimiu As Boolean = False

        fMensagem = "Aguardando sincronizar o cupom com a retaguarda..."
        DoEvents()
        ' Polls once per second with no time limit until ECFStatus reaches 10 or more; the last
        ' row read stays in fRecMovimento for the Especie checks below.
        While True
            Threading.Thread.Sleep(1000)
            fRecMovimento.Open("SELECT ECFStatus, Especie FROM Movimento WHERE Controle = '" & Replace(Me.fControleMovimento, "'", "''") & "'",
                               dbCupomLite, True, 0, 10, 0)

            If fRecMovimento.Fields("ECFStatus") >= 10 Then
                Exit While
            End If
        End While

        ' Especie "55" skips this stage. Otherwise, while ControleEstoque is not above zero, each
        ' pass runs the accumulation procedure again, and on failure the user can give up, which
        ' cancels the form.
        If fRecMovimento.Fields("Especie") <> "55" Then
            fMensagem = "Aguardando acumular estoque/criar titulo na retaguarda..."
            DoEvents()
            While True
                Threading.Thread.Sleep(1000)

                OpenService(fRec, "SELECT " & _
                                  "ControleEstoque " & _
                                  "FROM Movimento " & _
                                   "WHERE Controle = '" & Replace(Me.fControleMovimento, "'", "''") & "'", "Movimento", "CUPOMSMART", False, True, 0)

                If glCommander.ValNull(fRec.Fields("ControleEstoque"), "**") > 0 Then Exit While

                If Not ExecuteService("EXEC GERAL.DBO.AcumulaCaldaRioMovimento '" & Replace(fControleMovimento, "'", "''") & "'", "GERAL", Guid.NewGuid(), False, True) Then
                    If MsgBoxNovo("Falha acumular estoque/criar titulo na retaguarda! Tentar novamente?", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNo, 1) = DialogResult.No Then
                        Me.fFecharCancelar = True
                        Exit Sub
                    End If
                End If
            End While
        End If

        ' Deletes and recreates the folder so that each run starts with an empty Boleto directory.
        If Directory.Exists(glCommander.Path & "\Boleto") Then
            Directory.Delete(glCommander.Path & "\Boleto", True)
        End If
        Directory.CreateDirectory(glCommander.Path & "\Boleto")

        fMensagem = "Gerando boleto..."
        DoEvents()

        ' DISTINCT means a title with several qualifying installments is sent to CobrancaGerar
        ' only once.
        fSql = "SELECT DISTINCT Titulo.Controle"
        fSql &= " FROM CRP0001..Titulo"
        fSql &= " INNER JOIN CRP0001..TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo"
        fSql &= " INNER JOIN CRP0001..TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
        fSql &= " WHERE TipoContas.ImprimeBoleto = 1"

        ' Especie "55" finds titles through notes whose Comprovantes text names this control
        ' value; other species match directly on ControleNotaGuid.
        If fRecMovimento.Fields("Especie") = "55" Then
            fSql &= " AND Titulo.ControleNota IN ("
            fSql &= "  SELECT Controle FROM GERAL..Movimento WHERE Comprovantes = 'Pedido gerado pelo CaldaRio Controle = " & Replace(fControleMovimento, "'", "''") & "'"
            fSql &= " )"
        Else
            fSql &= " AND Titulo.ControleNotaGuid = '" & Replace(fControleMovimento, "'", "''") & "'"
        End If

        OpenService(fRec, fSql, "Titulo", "CRP0001", False, True, 0)

        Do While Not fRec.EOF

            ' The terminal's TipoImpressaoBoleto, defaulting to 0, is passed to the procedure and
            ' also selects the output branch below.
            If Not OpenService(rec2, "EXEC CobrancaGerar " & fRec.Fields("Controle") & ", 0, 0, '', " & glCommander.ValNull(glTblPDVTerminal("TipoImpressaoBoleto"), Cstr(0)), "GerandoBoleto", "GERAL", False, True, 0) Then
                MsgBoxNovo("Erro ao executar a SP BoletoGerar!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                Me.fFecharCancelar = True
                Exit Sub
            End If
            Do While Not rec2.EOF

                ' A PDFStatus of 1 or 3 on any row cancels the whole run, unless the print mode is
                ' 1.
                If (rec2.Fields("PDFStatus") = 3 or rec2.Fields("PDFStatus") = 1 ) and glCommander.ValNull(glTblPDVTerminal("TipoImpressaoBoleto"), Cstr(0)) <> 1 Then
                    MsgBoxNovo("Erro ao gerar a impressão do boleto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Me.fFecharCancelar = True
                    Exit Sub
                End If

                ' Modes 0 and 1 do the same thing: the Arquivo text is turned into bytes with the
                ' system default code page and saved as Boleto<Codigo>.pdf. Its path is added to a
                ' CRLF-separated list. For example, rows with Codigo 10 and 11 give
                ' "…\Boleto\Boleto10.pdf" CRLF "…\Boleto\Boleto11.pdf".
                dim eValor = glCommander.ValNull(glTblPDVTerminal("TipoImpressaoBoleto"), Cstr(0))
                If eValor = 0 Then
                    If glCommander.ValNull(rec2.Fields("Arquivo"), "") <> "" Then
                        fArquivo = glCommander.Path & "\Boleto\Boleto" & rec2.Fields("Codigo") & ".pdf"
                        Dim binaryData = System.Text.Encoding.Default.GetBytes(rec2.Fields("Arquivo"))
                        IO.File.WriteAllBytes(fArquivo, binaryData)
                        If fArquivosJuntar <> "" Then
                            fArquivosJuntar &= vbCrLf
                        End If
                        fArquivosJuntar &= fArquivo
                        fImprimiu = true
                    End If
                elseif eValor = 1 Then
                    If glCommander.ValNull(rec2.Fields("Arquivo"), "") <> "" Then
                        fArquivo = glCommander.Path & "\Boleto\Boleto" & rec2.Fields("Codigo") & ".pdf"
                        Dim binaryData = System.Text.Encoding.Default.GetBytes(rec2.Fields("Arquivo"))
                        IO.File.WriteAllBytes(fArquivo, binaryData)
                        If fArquivosJuntar <> "" Then
                            fArquivosJuntar &= vbCrLf
                        End If
                        fArquivosJuntar &= fArquivo
                        fImprimiu = true
                    End If
                elseif eValor = 2 Then
                    ' Mode 2 reads the non-fiscal file through glServico, appends a fixed
                    ' four-byte sequence and sends the bytes raw to glImpressora. It adds nothing
                    ' to the merge list.
                    If glCommander.ValNull(rec2.Fields("CaminhoArquivoNaoFiscal"), "") <> "" Then
                        Try
                            Dim arquivoImprimir As List(Of Byte)
                            arquivoImprimir = New List(Of Byte)(glServico.ReadAllBytes(glUsr, glPwd, CStr(rec2.Fields("CaminhoArquivoNaoFiscal"))))
                            arquivoImprimir.AddRange(New Byte() {&H1D, &H56, &H42, &H0})
                            CentralNFe.Net.RAWPOSPrinter.SendBytesToPrinter(glImpressora, arquivoImprimir.ToArray)
                            fImprimiu = true
                        Catch ex As Exception
                            MsgBoxNovo("Erro na impressão do boleto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                            Me.fFecharCancelar = True
                            Exit Sub
                        End Try
                    End If
                else
                    ' Any print mode other than 0, 1 or 2 cancels on the first row returned.
                    MsgBoxNovo("Erro ao gerar a impressão do boleto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Me.fFecharCancelar = True
                    Exit Sub
                end if

                rec2.MoveNext
            Loop
            fRec.MoveNext
        Loop
        ' Stays false when no titles were found, or when every row had an empty Arquivo or
        ' CaminhoArquivoNaoFiscal.
        if not fImprimiu then
            MsgBoxNovo("Problema para montar impressão do boleto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Me.fFecharCancelar = True
            Exit Sub
        end if
        ' A merge happens only when at least one PDF was written. Its path is stored for the timer
        ' only after this point.
        if fArquivosJuntar <> "" Then
            fArquivoBoletosJuntos = "" & glCommander.Path & "\Boleto\Boleto.pdf"
            If Not CreateMergedPDF(fArquivoBoletosJuntos, fArquivosJuntar) Then
                MsgBoxNovo("Problema para montar impressão do boleto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                Me.fFecharCancelar = True
                Exit Sub
            End If
        End If
        Me.fFecharOK = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Splits the list on CRLF and copies every page of each source file into the destination, in
    ''' list order, using PdfCopy. Any exception, such as an unreadable source, gives False. An
    ''' empty list would split into one empty name and fail.
    ''' </summary>
    Public Function CreateMergedPDF(byval  byArquivoDestino as String, byval byArquivosJuntarSeparadosVBCRLF As String) As Boolean
        Dim Result As Boolean = False
        Dim fArquivos() As String = Split(byArquivosJuntarSeparadosVBCRLF, vbCrLf)

        Try
            Dim i As Long
            Dim FileStream As New System.IO.FileStream(byArquivoDestino, FileMode.Create)
            Dim Document As New iTextSharp.text.Document()
            Dim Copy As New iTextSharp.text.pdf.PdfCopy(Document, FileStream)
            Document.Open()

            For i = 0 To UBound(fArquivos)
                Dim Reader As New iTextSharp.text.pdf.PdfReader(fArquivos(i))
                ' PdfReader numbers pages from 1, so the loop runs 1 through NumberOfPages.
                For p As Integer = 1 To Reader.NumberOfPages
                    Copy.AddPage(Copy.GetImportedPage(Reader, p))
                Next
                Reader.Close()
            Next
            ' Closing the document writes the finished PDF before the copy and the stream are
            ' closed.
            Document.Close()
            Copy.Close()
            FileStream.Close()
            Result = True
        Catch ex As Exception

        End Try
        Return Result
    End Function


    ''' <summary>
    ''' Stops itself on entry so the blocking preview cannot cause re-entrant ticks, and restarts
    ''' only when neither close flag is set. fFecharOK is checked before fFecharCancelar. Label
    ''' updates happen here because the worker thread does not touch controls.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        If Me.fMensagem <> "" Then
            lblMensagem.Text = Me.fMensagem
        End If
        If Me.fFecharOK Then
            fThread.Abort()
            'Visualiza Boleto juntos
            If fArquivoBoletosJuntos <> "" Then
            Dim cNFCePDF As New CentralNFe.Net.NFCePDF
                ' Previews the merged file with the terminal printer before the form returns OK.
                cNFCePDF.VisualizarPDF(fArquivoBoletosJuntos, True, True, "Boleto", glImpressora)
                cNFCePDF.Dispose()
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            If Me.fFecharCancelar Then
                fThread.Abort()
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            Else
                Timer1.Start()
            End If
        End If
    End Sub
End Class
