' Talks to an external payment program through small text files: each call writes a request of
' "NNN-NNN = value" lines to a temporary file in the request folder, renames it to IntPos.001,
' then polls the response folder once a second for an IntPos.sts acknowledgement and, where the
' operation needs one, an IntPos.001 reply. TEFSetarCaminho must run before any exchange because
' it picks the two folders held in the module fields, and TEFDiscadoImprimir and the reactivation
' path through TefVRATV rely on those same fields. Sales, cheque checks, administrative operations
' and payments close with a second request carrying CNF or NCN and the same control number.
' TefVRNCN later replays an NCN from a leftover reply, or from its copy under lResBKP, when an
' earlier exchange did not close. Every file operation uses file number 1, so only one file can be
' open at a time across all these functions.
Imports System.Threading

Module TefDiscado

    ''' <summary>
    ''' Request folder with a trailing backslash, assigned only by TEFSetarCaminho. It stays Nothing
    ''' until that call, and a glTEFDiscadoRealizado value other than 1, 2 or 4 leaves whatever it
    ''' held before. Concatenating Nothing with a file name yields just the file name, so paths
    ''' built from it then point at the working folder.
    ''' </summary>
    Private lReq As String
    ''' <summary>
    ''' Response folder paired with lReq, where the client's IntPos.sts acknowledgements and
    ''' IntPos.001 replies appear. TEFDiscadoImprimir reads receipt lines from here without calling
    ''' TEFSetarCaminho itself, so it depends on an exchange function having set this field first.
    ''' </summary>
    Private lRes As String

    ''' <summary>
    ''' Fixed folder for a copy of the latest IntPos.001 reply. The ADM, CRT and CHQ flows copy each
    ''' reply here as soon as it appears, the copy is deleted together with the live reply when an
    ''' exchange is closed out, and TefVRNCN copies it back into lRes when the live reply is
    ''' missing, empty or carries the FF marker.
    ''' </summary>
    Private Const lResBKP As String = "C:\CompumateTEF\"

    ''' <summary>
    ''' The name of that file when it exists, as VB's Dir gives it on Windows: the part after the
    ''' last backslash. Under Mono these Windows paths are names in the working folder and Dir
    ''' gives the whole path back, so every "UCase(Dir(...)) = UCase("IntPos...")" test here
    ''' would fail.
    ''' </summary>
    Private Function Dir(ByVal byArquivo As String) As String
        If Not IO.File.Exists(byArquivo) Then Return ""
        ' InStrRev gives the position of the last backslash and Mid starts one past it: for
        ' "C:\TEF_DISC\Resp\IntPos.sts" the last backslash is at 17, so the result is
        ' "IntPos.sts". A path with no backslash gives 0, and the whole string comes back.
        Return Mid(byArquivo, InStrRev(byArquivo, "\") + 1)
    End Function

    ''' <summary>
    ''' Picks the request and response folders from TEF.glTEFDiscadoRealizado and returns False
    ''' after a message box when the chosen request folder does not exist; every exchange function
    ''' calls it before touching files. Values 1 and 4 share the TEF_DISC folders and 2 selects
    ''' TEF_DIAL. Any other value skips both blocks and returns True with lReq and lRes unchanged.
    ''' Only the request folder is checked, so an absent response folder is not reported here and
    ''' instead shows up as the acknowledgement wait running out.
    ''' </summary>
    Public Function TEFSetarCaminho() As Boolean

        If TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 4 Then
            lReq = "C:\TEF_DISC\Req\"
            lRes = "C:\TEF_DISC\Resp\"
            If IO.Directory.Exists(lReq) = False Then
                MsgBox("TEF (BANRISUL/SICREDI) não instalado. Pasta [" & lReq & "] não encontrada!", vbInformation, "TEF")
                Return False
            End If
        End If

        If TEF.glTEFDiscadoRealizado = 2 Then
            lReq = "C:\TEF_DIAL\Req\"
            lRes = "C:\TEF_DIAL\Resp\"
            If IO.Directory.Exists(lReq) = False Then
                MsgBox("TEF DISCADO não instalado. Pasta [" & lReq & "] não encontrada!", vbInformation, "TEF")
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Sends an ATV request and waits up to eight one-second polls for an IntPos.sts that echoes
    ''' ATV with the same control number, then reports the outcome both in a message box and as the
    ''' return value. The reactivation prompts in the other flows call it after launching the client
    ''' program, and TefVRNCN calls it before deciding on a cancel, so its message box also appears
    ''' inside those flows. It replaces the request IntPos.001, which is why callers write their own
    ''' request again after it returns True.
    ''' </summary>
    Public Function TefVRATV() As Boolean

        Dim lStr As String
        Dim lControle As Long

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        If TEFSetarCaminho() = False Then
            Return False
        End If

        ' Randomize seeds Rnd from the system timer, so separate runs do not start from the same
        ' sequence of control numbers.
        Randomize()
        ' Rnd is at least 0 and below 1, so 9999 * Rnd() + 1 lies in [1, 10000) and Int gives a
        ' whole number from 1 to 9999; Rnd = 0.5 gives Int(5000.5) = 5000. A status file is
        ' accepted only when its 001 line echoes this number, which keeps a file from another
        ' exchange from being taken as this one's answer.
        lControle = Int((9999 - 1 + 1) * Rnd() + 1)
        ' The request is built under the .tmp name and renamed to IntPos.001 only after FileClose,
        ' so the request appears in the folder complete in one step. Each line holds a three-digit
        ' field code, a three-digit index and " = " before the value, and 999-999 = 0 is written
        ' last in every request in this module.
        FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
        PrintLine(1, "000-000 = ATV")
        PrintLine(1, "001-000 = " & lControle)
        PrintLine(1, "999-999 = 0")
        FileClose(1)

        ' Errors while clearing leftovers are ignored so a locked or already vanished file does
        ' not stop the request. The old request is removed so Rename can take its name, and the
        ' old status file so it cannot be read as the acknowledgement of this new request.
        On Error Resume Next
        If IO.File.Exists(lReq & "IntPos.001") Then
            IO.File.Delete(lReq & "IntPos.001")
        End If

        If IO.File.Exists(lRes & "IntPos.sts") Then
            IO.File.Delete(lRes & "IntPos.sts")
        End If
        On Error GoTo 0
        ' Rename raises when the target name already exists; the deletion above normally clears
        ' it, and since error trapping was switched off just before, a failure here does raise.
        Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")

        ' Each pass sleeps one second, giving the acknowledgement about eight seconds. A match
        ' sets lTimeOut to 0 before Exit For; when nothing matches, the For leaves lTimeOut at 9,
        ' one past its end, and the test after the loop reads any value above 0 as a timeout.
        For lTimeOut = 1 To 8
            PDV.DoEvents()
            Thread.Sleep(1000)
            If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                'Abre Arquivo com Resposta
                FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                ' Lines are matched on their first three characters and the value is taken from
                ' position 11, right after the ten-character prefix "000-000 = "; for "001-000 =
                ' 0042" the five characters read are "0042". A later line with the same code
                ' overwrites an earlier one.
                Do While Not EOF(1)
                    lStr = LineInput(1)
                    If Mid(lStr, 1, 3) = "000" Then
                        lStatus = Mid(lStr, 11, 3)
                    End If
                    If Mid(lStr, 1, 3) = "001" Then
                        lControleVR = Mid(lStr, 11, 5)
                    End If
                Loop
                FileClose(1)

                'Mata o Arquivo de Resposta
                On Error Resume Next
                If IO.File.Exists(lRes & "IntPos.sts") Then
                    IO.File.Delete(lRes & "IntPos.sts")
                End If
                On Error GoTo 0

                ' Both the echoed operation and the control number must match. CLng turns the five
                ' characters read into a number, so "0042" and "42" both compare equal to a
                ' control of 42.
                If lStatus = "ATV" And CLng(lControleVR) = lControle Then
                    lTimeOut = 0
                    Exit For
                End If
            End If
        Next

        If lTimeOut > 0 Then
            MsgBox("TEF não está ativo.")
            Return False
        Else
            MsgBox("TEF está ativo.")
            Return True
        End If

    End Function

    ''' <summary>
    ''' Runs an administrative operation: sends ADM, waits up to sixteen seconds for the matching
    ''' acknowledgement, then waits with no time limit for the IntPos.001 reply and prints its
    ''' receipt when the reply's 028 code is above zero. Depending on the reply's 009 and 028 values
    ''' it either returns straight away or jumps to Retorna_0 to send CNF, or NCN when the operator
    ''' gave up on printing, and waits for that to be acknowledged. byCaption is used late-bound, so
    ''' any object with a text property works; it is written on every poll.
    ''' </summary>
    Public Function TefVRADM(byCaption As Object) As Boolean

        Dim lStr As String
        Dim lTemp As String = ""
        Dim lControle As Long

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        Dim lDocNo As String = ""
        Dim lRede As String = ""
        Dim lValor As String = ""
        Dim lDadosResposta As String = ""
        Dim lDadosAdicionais As String = ""

        Dim lCancelamentoDocNo As String = ""
        Dim lCancelamentoRespCodigo As String = ""
        Dim lCancelamentoRespDescricao As String = ""

        Dim lResp As Boolean = False

        If TEFSetarCaminho() = False Then
            Return False
        End If

        ' Same 1 to 9999 control number as in TefVRATV; the reply, the confirmation and its
        ' acknowledgement must all carry it.
        Randomize()
        lControle = Int((9999 - 1 + 1) * Rnd() + 1)
        Dim lCancelouTransacao As Boolean = False

        'Inicio Transação
        FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
        PrintLine(1, "000-000 = ADM")
        PrintLine(1, "001-000 = " & lControle)
        PrintLine(1, "999-999 = 0")
        FileClose(1)

        ' Beyond what TefVRATV clears, this also removes the previous reply in lRes and its copy
        ' in lResBKP, so the reply loop below cannot pick up a reply or a backup left by an
        ' earlier operation.
        On Error Resume Next
        If IO.File.Exists(lReq & "IntPos.001") Then
            IO.File.Delete(lReq & "IntPos.001")
        End If

        If IO.File.Exists(lRes & "IntPos.sts") Then
            IO.File.Delete(lRes & "IntPos.sts")
        End If

        If IO.File.Exists(lRes & "IntPos.001") Then
            IO.File.Delete(lRes & "IntPos.001")
        End If

        If IO.File.Exists(lResBKP & "IntPos.001") Then
            IO.File.Delete(lResBKP & "IntPos.001")
        End If
        On Error GoTo 0

        Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
        ' Sixteen one-second polls, twice the ATV allowance; when nothing matches, lTimeOut ends
        ' the loop at 17.
        For lTimeOut = 1 To 16
            byCaption.text = "Administração TEF"
            PDV.DoEvents()
            Thread.Sleep(1000)
            If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                'Abre Arquivo com Resposta
                FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                Do While Not EOF(1)
                    lStr = LineInput(1)
                    If Mid(lStr, 1, 3) = "000" Then
                        lStatus = Mid(lStr, 11, 3)
                    End If
                    If Mid(lStr, 1, 3) = "001" Then
                        lControleVR = Mid(lStr, 11, 5)
                    End If
                Loop
                FileClose(1)

                'Mata o Arquivo de Resposta
                On Error Resume Next
                If IO.File.Exists(lRes & "IntPos.sts") Then
                    IO.File.Delete(lRes & "IntPos.sts")
                End If
                On Error GoTo 0

                If lStatus = "ADM" And CLng(lControleVR) = lControle Then
                    lTimeOut = 0
                    Exit For
                End If
            End If
        Next

        ' A timed-out acknowledgement returns False at once; no reply is awaited and no
        ' confirmation is sent.
        If lTimeOut > 0 Then
            lResp = False
            MsgBox("TEF não está ativo.")
        Else
            lResp = True
            ' There is no time limit: the first IntPos.001 that appears decides the outcome,
            ' because every branch after reading it either returns or takes the GoTo, so a reply
            ' that never comes keeps this call polling.
            Do While True
                byCaption.text = "Administração TEF"
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Copia Arquivo de Resposta
                    On Error Resume Next
                    ' The reply is copied to lResBKP before it is read, so TefVRNCN still finds
                    ' its content later if the live file is removed or emptied before the exchange
                    ' closes. Copy errors are ignored and do not stop the operation.
                    FileCopy(lRes & "IntPos.001", lResBKP & "IntPos.001")
                    On Error GoTo 0

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        ' Field 003 is an amount in hundredths; it is divided by 100 and kept as a
                        ' String, so "000000001250" becomes 12.5. A blank or non-numeric value
                        ' leaves lValor as it was.
                        If Mid(lStr, 1, 3) = "003" Then
                            If IsNumeric(Mid(lStr, 11, 12)) And Trim(Mid(lStr, 11, 12)) <> "" Then
                                lValor = CDbl(Mid(lStr, 11, 12)) / 100
                            End If
                        End If
                        ' Only two characters of field 009 are kept, and the checks below compare
                        ' with the one-character string "0", so a 009 value of "00" counts as
                        ' different from "0".
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If
                    Loop
                    FileClose(1)

                    ' A 028 value above zero prints the receipt held in the same IntPos.001
                    ' through TEFDiscadoImprimir. A reply without a 028 line leaves the code empty
                    ' and skips printing.
                    If lCancelamentoRespCodigo <> "" Then
                        If CLng(lCancelamentoRespCodigo) > 0 Then
                            'Cancela Transação'
                            lCancelouTransacao = False
                            ' The reply's 030 description goes to byCaption while printing runs.
                            ' Printing is retried for as long as the operator answers Yes; No sets
                            ' lCancelouTransacao, which turns the later confirmation into NCN, and
                            ' replaces the description. PDV.BlockInput(False) follows each failed
                            ' attempt because TEFDiscadoImprimir returns on failure without
                            ' releasing the input block.
                            byCaption.text = lCancelamentoRespDescricao
                            PDV.DoEvents()

                            Dim lValorTemp As String = lValor
                            If lValorTemp = "0" Then
                                lValorTemp = 0.01
                            End If
                            If Not IsNumeric(lValorTemp) Then
                                lValorTemp = 0.01
                            End If

                            'Imprime Comprovante
                            Do While TEFDiscadoImprimir() = False
                                PDV.BlockInput(False)
                                If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                    lCancelouTransacao = True
                                    lCancelamentoRespDescricao = "Operação Cancelada pelo Operador"
                                    Exit Do
                                Else
                                    byCaption.text = "Cancelando Transação Pendente"
                                    PDV.DoEvents()
                                    TEFFimTransacao()
                                    byCaption.text = lCancelamentoRespDescricao
                                    PDV.DoEvents()
                                End If
                            Loop

                        End If
                    End If

                    ' With status ADM and this control, a 009 other than "0" returns True without
                    ' any confirmation, as does a 009 of "0" with 028 empty or "0"; both delete
                    ' the reply and its copy. A 009 of "0" with any other 028 value, for example
                    ' "1" or "00", goes to Retorna_0. A reply with another status or control shows
                    ' its description and returns True, leaving the reply files in place.
                    If lStatus = "ADM" And CLng(lControleVR) = lControle Then

                        If lDocNo <> "0" Then
                            If lCancelamentoRespDescricao <> "" Then
                                MsgBox(Trim(lCancelamentoRespDescricao))
                            End If
                            On Error Resume Next
                            If IO.File.Exists(lRes & "IntPos.001") Then
                                IO.File.Delete(lRes & "IntPos.001")
                            End If
                            If IO.File.Exists(lResBKP & "IntPos.001") Then
                                IO.File.Delete(lResBKP & "IntPos.001")
                            End If
                            On Error GoTo 0
                            Return lResp
                        Else
                            If lCancelamentoRespCodigo = "" Or lCancelamentoRespCodigo = "0" Then
                                If lDocNo = "0" Then
                                    If lCancelamentoRespDescricao <> "" Then
                                        MsgBox(Trim(lCancelamentoRespDescricao))
                                    End If
                                    On Error Resume Next
                                    If IO.File.Exists(lRes & "IntPos.001") Then
                                        IO.File.Delete(lRes & "IntPos.001")
                                    End If
                                    If IO.File.Exists(lResBKP & "IntPos.001") Then
                                        IO.File.Delete(lResBKP & "IntPos.001")
                                    End If
                                    On Error GoTo 0
                                    Return lResp
                                End If
                            Else
                                GoTo Retorna_0
                            End If
                        End If
                        Exit Do
                    Else
                        MsgBox(Trim(lCancelamentoRespDescricao))
                        Return lResp
                    End If
                End If
            Loop

' Reached only through the GoTo above. lCancelouTransacao is True here only when the operator
' answered No to a print retry, which sends NCN and shows what was cancelled; otherwise CNF is
' sent.
Retorna_0:
            If lCancelouTransacao = False Then
                lDadosResposta = "CNF"
            Else
                lDadosResposta = "NCN"
                ' The message names the 012 value only when it is non-empty, and adds the amount
                ' only when lValor parses as a number above zero, formatted with two decimals and
                ' thousands grouping by the ###,##0.00 pattern.
                If lCancelamentoDocNo <> "" Then
                    lTemp = "Cancelada a Transação: " & vbNewLine & "Doc No: " & lCancelamentoDocNo & vbNewLine & "Rede: " & lRede & vbNewLine
                Else
                    lTemp = "Cancelada a Transação: " & vbNewLine & "Rede: " & lRede & vbNewLine
                End If
                If IsNumeric(lValor) Then
                    If CDbl(lValor) > 0 Then
                        lTemp = lTemp & "Valor: R$ " & Format(CDec(lValor), "###,##0.00")
                    End If
                End If
                MsgBox(lTemp)
            End If

            ' The confirmation repeats this call's control number and echoes the 010, 012 and 027
            ' values exactly as read from the reply.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = " & lDadosResposta)
            PrintLine(1, "001-000 = " & lControle)
            PrintLine(1, "010-000 = " & lRede)
            PrintLine(1, "012-000 = " & lCancelamentoDocNo)
            PrintLine(1, "027-000 = " & lDadosAdicionais)
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Waits for an IntPos.sts whose status equals the CNF or NCN just sent and whose
            ' control matches. This loop can only end through that match or the Return in the
            ' prompt below, because every pass reaching seven either returns or resets the
            ' counter. On a match the live reply and its lResBKP copy are deleted, which also
            ' keeps TefVRNCN from replaying this operation later.
            For lTimeOut = 1 To 8
                If lCancelouTransacao = True Then
                    byCaption.text = "Cancelando Transação"
                Else
                    byCaption.text = "Finalizando Administrativo"
                End If
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If

                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = lDadosResposta And CLng(lControleVR) = lControle Then

                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0

                        lTimeOut = 0
                        Exit For
                    End If
                End If
                ' From the seventh second without a match the operator is asked to restart the
                ' client. Yes launches the program for the configured variant, clears the request
                ' and status files and runs TefVRATV; when that reports active, the confirmation
                ' is written again, since TefVRATV replaced IntPos.001, and the wait restarts:
                ' lTimeOut is set to 0 and Next raises it to 1. If TefVRATV reports inactive, the
                ' question repeats; No returns False and keeps the reply files.
                If lTimeOut >= 7 Then
                    Do While True
                        If MsgBox("TEF não está ativo. A Automação Comercial tentará ATIVA-LO. Se o TEF ainda não estiver ativo, ATIVE O GERENCIADOR PADRÃO manualmente para que a transação seja efetivada. Continuar agora?", vbYesNo + vbQuestion) = vbYes Then
                            'Tenta Ativar TEF'

                            On Error Resume Next
                            If TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 4 Then
                                Shell("C:\tef_disc\tef_disc.exe", vbMinimizedFocus)
                            End If

                            If TEF.glTEFDiscadoRealizado = 2 Then
                                Shell("C:\tef_dial\tef_dial.exe", vbMinimizedFocus)
                            End If

                            If IO.File.Exists(lReq & "IntPos.001") Then
                                IO.File.Delete(lReq & "IntPos.001")
                            End If

                            If IO.File.Exists(lRes & "IntPos.sts") Then
                                IO.File.Delete(lRes & "IntPos.sts")
                            End If
                            On Error GoTo 0

                            If TefVRATV() Then
                                FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
                                PrintLine(1, "000-000 = " & lDadosResposta)
                                PrintLine(1, "001-000 = " & lControle)
                                PrintLine(1, "010-000 = " & lRede)
                                PrintLine(1, "012-000 = " & lCancelamentoDocNo)
                                PrintLine(1, "027-000 = " & lDadosAdicionais)
                                PrintLine(1, "999-999 = 0")
                                FileClose(1)

                                On Error Resume Next
                                If IO.File.Exists(lReq & "IntPos.001") Then
                                    IO.File.Delete(lReq & "IntPos.001")
                                End If

                                If IO.File.Exists(lRes & "IntPos.sts") Then
                                    IO.File.Delete(lRes & "IntPos.sts")
                                End If
                                On Error GoTo 0

                                Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
                                Exit Do
                            End If
                        Else
                            Return False
                        End If
                    Loop
                    lTimeOut = 0
                Else
                    ' Passes that do not reach the prompt reset lResp to True; the result after
                    ' the loop is then set from lTimeOut alone.
                    lResp = True
                End If
            Next


            If lTimeOut > 0 Then
                lResp = False
                MsgBox("TEF não está ativo.")
            Else
                lResp = True
            End If

        End If

        Return lResp

    End Function

    Public Sub TEFFimTransacao()

    End Sub

    ''' <summary>
    ''' Prints the receipt text carried in the current reply file as many times as the terminal
    ''' settings ask, and returns True only when every copy printed. It reads lRes &amp;
    ''' "IntPos.001", so lRes must already be set and the reply still present; the ADM, CRT, CHQ and
    ''' PAG flows call it before deleting that file. byControle is passed straight to the fiscal
    ''' print call. Input is blocked through PDV.BlockInput at the start and released only on the
    ''' success path.
    ''' </summary>
    Public Function TEFDiscadoImprimir(Optional byControle As String = "", Optional byCondicaoPgto As Long = 0) As Boolean
        Dim lStr As String
        Dim lLinhas As String = ""

        TEFDiscadoImprimir = False

        PDV.BlockInput(1)
        ' File number 1 is closed first so FileOpen does not fail on a number still open from
        ' elsewhere; every file operation in this module uses number 1.
        FileClose(1)
        FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
        Dim lContLinhas As Long = 0
        Do While Not EOF(1)
            lStr = LineInput(1)
            If Mid(lStr, 1, 3) = "029" Then
                ' Only 029 lines are receipt text. Mid from position 12 for Len - 12 characters
                ' drops the first and the last character of the value: "029-000 = XABCX" has 15
                ' characters and yields "ABC". Each line kept gets a line break, so the copies
                ' print line for line.
                lLinhas = lLinhas & Mid(lStr, 12, Len(lStr) - 12) & vbNewLine
            End If
        Loop
        FileClose(1)

        Dim lVias As Byte

        lVias = 0
        ' The copy count comes from a per-variant terminal setting chosen by TEF.glTEF; the three
        ' checks are separate Ifs, so at most one applies.
        If TEF.glTEF = TEF.TEFTipo.TEFBanrisul Then
            lVias = PDV.glTblPDVTerminal.Item("TEFBanrisulVias")
        End If

        If TEF.glTEF = TEF.TEFTipo.TEFDiscado Then
            lVias = PDV.glTblPDVTerminal.Item("TEFDiscadoVias")
        End If

        If TEF.glTEF = TEF.TEFTipo.TEFSicredi Then
            lVias = PDV.glTblPDVTerminal.Item("TEFSicrediVias")
        End If

        ' A setting of 0, or a TEF.glTEF value that matches none of the three checks, still prints
        ' one copy.
        If lVias = 0 Then
            lVias = 1
        End If

        PDV.DoEvents()

        ' Every copy prints the same text. The first failed copy returns False at once with the
        ' remaining copies unprinted and input still blocked, and the callers' retry loops then
        ' start again from the first copy.
        For lContLinhas = 1 To lVias
            If Not Basico.glFiscal.ecf_ImprimirTexto(lLinhas,
                                                byControle,
                                                0,
                                                True,
                                                False,
                                                "",
                                                "TEF",
                                                False,
                                                "COMPROVANTE TEF",
                                                True) Then
                Exit Function
            End If
            If lContLinhas <> lVias Then
                PDV.DoEvents()
                PDV.DoEvents()
            End If
        Next

        TEFDiscadoImprimir = True

        PDV.BlockInput(False)

    End Function

    ''' <summary>
    ''' Card sale in two calls that share byControle by reference. byTipo 0 picks a new control
    ''' number, sends CRT with the amount, waits for the acknowledgement and then for the reply,
    ''' returns False when the reply's 009 value is not "0" or the reply does not match, and
    ''' otherwise returns True with the reply left in lRes. byTipo 1 reads that reply, prints its
    ''' receipt, stores a TEFTransacao row and sends CNF or NCN. Any other byTipo skips both parts
    ''' and returns True.
    ''' </summary>
    Public Function TefVRCRT(byControleMovimento As String, byCondicaoPgto As Long, ByRef byControle As Long, byValor As Decimal, byTipo As Byte, byVinculado As Boolean, byControleCondicaoPgto As String) As Boolean

        Dim lStr As String
        Dim lTemp As String = ""
        Dim lControle As Long

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        Dim lDocNo As String = ""
        Dim lRede As String = ""
        Dim lValor As String = ""
        Dim lDadosResposta As String = ""
        Dim lDadosAdicionais As String = ""

        Dim lCodigoModalidade As String = ""
        Dim lCancelamentoDocNo As String = ""
        Dim lNSUAutorizador As String = ""
        Dim lNumeroParcelas As String = ""
        Dim lDataTransacao As String = ""
        Dim lHoraTransacao As String = ""
        Dim lCancelamentoRespCodigoAdicional As String = ""
        Dim lCancelamentoRespCodigo As String = ""
        Dim lCancelamentoRespDescricao As String = ""
        Dim lNomeInstituicao As String = ""

        Dim lCancelarTransacao As Boolean

        Dim lTblTEFTransacao As New SQLiteData.RecordsetSQLite


        ' Numbered checkpoints are logged only while PDV.glCodigoOperador is 0; the numbers follow
        ' the order of the code, so the highest one logged shows how far a call got.
        If PDV.glCodigoOperador = 0 Then
            PDV.glCommander.GravarLog("TEFDiscado - 1", True, "", "")
        End If

        If TEFSetarCaminho() = False Then
            Return False
        End If

        If PDV.glCodigoOperador = 0 Then
            PDV.glCommander.GravarLog("TEFDiscado - 2", True, "", "")
        End If

        'Controle da Venda'
        lControle = byControle

        ' lControle starts as the caller's byControle. byTipo 0 replaces it with a fresh number
        ' and writes it back; byTipo 1 must receive that same number, or no reply will ever match
        ' and its reply loop keeps polling.
        If byTipo = 0 Then

            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 3", True, "", "")
            End If

            Randomize()
            lControle = Int((9999 - 1 + 1) * Rnd() + 1)
            byControle = lControle
            ' Same request layout as the other operations, written under the .tmp name and renamed
            ' once closed.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = CRT")
            'Controle do VR'
            PrintLine(1, "001-000 = " & lControle)

            ' With byVinculado, field 002 carries PDV.glNFCe_UltimaNota; the byTipo 1 confirmation
            ' sends that field whether or not byVinculado is set.
            If byVinculado Then
                'Ultimo Cupom Emitido
                PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
            End If

            ' The amount goes as whole hundredths with at least three digits: 12.50 becomes "1250"
            ' and 0.05 becomes "005".
            PrintLine(1, "003-000 = " & Format((byValor * 100), "000"))
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            ' Clears the request, the status file, the previous reply and its lResBKP copy, so the
            ' waits below only see files written for this control number.
            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If

            If IO.File.Exists(lRes & "IntPos.001") Then
                IO.File.Delete(lRes & "IntPos.001")
            End If

            If IO.File.Exists(lResBKP & "IntPos.001") Then
                IO.File.Delete(lResBKP & "IntPos.001")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Sixteen one-second polls for the CRT acknowledgement; without a match lTimeOut ends
            ' at 17 and the call returns False.
            For lTimeOut = 1 To 16
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = "CRT" And CLng(lControleVR) = lControle Then
                        lTimeOut = 0
                        Exit For
                    End If
                End If
            Next

            If lTimeOut > 0 Then
                MsgBox("TEF não está ativo.")
                Return False
            End If

            ' Waits with no time limit for the reply, copying each one to lResBKP before reading
            ' it, as in TefVRADM.
            Do While True
                PDV.DoEvents()
                System.Threading.Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Copia Arquivo de Resposta
                    On Error Resume Next
                    FileCopy(lRes & "IntPos.001", lResBKP & "IntPos.001")
                    On Error GoTo 0

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        If Mid(lStr, 1, 3) = "003" Then
                            If IsNumeric(Mid(lStr, 11, 12)) And Trim(Mid(lStr, 11, 12)) <> "" Then
                                lValor = CDbl(Mid(lStr, 11, 12)) / 100
                            End If
                        End If
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If
                    Loop
                    FileClose(1)

                    ' In this first call a positive 028 code prints nothing; the receipt is
                    ' printed by the byTipo 1 call, which reads this same reply file.
                    If lCancelamentoRespCodigo <> "" Then
                        If CLng(lCancelamentoRespCodigo) > 0 Then
                            'Cancela Transação'
                            lCancelarTransacao = False
                            PDV.DoEvents()
                        End If
                    End If

                    ' A matching reply with a 009 other than "0" shows the description, deletes
                    ' the reply and its copy and returns False. With "0" the reply is kept for the
                    ' byTipo 1 call and the flow falls through to the final checkpoint and returns
                    ' True.
                    If lStatus = "CRT" And CLng(lControleVR) = lControle Then

                        If lDocNo <> "0" Then
                            MsgBox(Trim(lCancelamentoRespDescricao))
                            On Error Resume Next
                            If IO.File.Exists(lRes & "IntPos.001") Then
                                IO.File.Delete(lRes & "IntPos.001")
                            End If
                            If IO.File.Exists(lResBKP & "IntPos.001") Then
                                IO.File.Delete(lResBKP & "IntPos.001")
                            End If
                            On Error GoTo 0
                            Return False
                        End If

                        Exit Do
                    End If

                    ' A reply for another control number is discarded along with its copy and
                    ' polling goes on. A reply with this control number but another status shows
                    ' its description and ends the call with False.
                    If CLng(lControleVR) <> lControle Then
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0
                    Else
                        MsgBox(Trim(lCancelamentoRespDescricao))
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0
                        Return False
                    End If
                End If
            Loop

        End If

        If PDV.glCodigoOperador = 0 Then
            PDV.glCommander.GravarLog("TEFDiscado - 4", True, "", "")
        End If

        If byTipo = 1 Then

            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 5", True, "", "")
            End If

            ' Waits with no time limit for the reply left by the byTipo 0 call, blocking input on
            ' every pass. A file that does not match is neither deleted nor accepted, so the loop
            ' keeps copying and re-reading it each second until it changes.
            Do While True
                PDV.BlockInput(1)
                PDV.DoEvents()
                System.Threading.Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Copia Arquivo de Resposta
                    On Error Resume Next
                    FileCopy(lRes & "IntPos.001", lResBKP & "IntPos.001")
                    On Error GoTo 0

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        If Mid(lStr, 1, 3) = "003" Then
                            lValor = CDbl(Mid(lStr, 11, 12)) / 100
                        End If
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If

                        If PDV.glCodigoOperador = 0 Then
                            PDV.glCommander.GravarLog("TEFDiscado - 6", True, "", "")
                        End If

                        On Error Resume Next
                        If Mid(lStr, 1, 3) = "011" Then
                            lCodigoModalidade = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "013" Then
                            lNSUAutorizador = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "018" Then
                            lNumeroParcelas = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "022" Then
                            lDataTransacao = Mid(lStr, 11, 8)
                        End If
                        If Mid(lStr, 1, 3) = "023" Then
                            lHoraTransacao = Mid(lStr, 11, 6)
                        End If
                        If Mid(lStr, 1, 3) = "024" Then
                            lCancelamentoRespCodigoAdicional = Mid(lStr, 11, 8)
                        End If
                        If Mid(lStr, 1, 3) = "040" Then
                            lNomeInstituicao = Mid(lStr, 11, 200)
                        End If
                        On Error GoTo 0

                        If PDV.glCodigoOperador = 0 Then
                            PDV.glCommander.GravarLog("TEFDiscado - 7", True, "", "")
                        End If
                    Loop
                    FileClose(1)

                    ' A reply without a 028 line counts as no receipt lines.
                    If Val(lCancelamentoRespCodigo) > 0 And lStatus = "CRT" And CLng(lControleVR) = lControle Then
                        'Cancela Transação'
                        lCancelarTransacao = False
                        ' Printing only happens for a matching reply with a 028 code above zero,
                        ' and it happens before the 009 check, so a reply with 009 other than "0"
                        ' can still print and then return False.
                        PDV.DoEvents()

                        'Imprime Comprovante
                        If byVinculado Then
                            ' With byVinculado the receipt print gets byControleMovimento as its
                            ' control; without it the print gets an empty control. Each loop
                            ' retries while the operator answers Yes, and No sets
                            ' lCancelarTransacao so the confirmation becomes NCN.
                            Do While TEFDiscadoImprimir(byControleMovimento, byCondicaoPgto) = False
                                PDV.BlockInput(False)
                                If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                    lCancelarTransacao = True
                                    Exit Do
                                Else
                                    PDV.DoEvents()
                                    TEFFimTransacao()
                                    PDV.DoEvents()
                                End If
                            Loop
                        Else
                            Do While TEFDiscadoImprimir() = False
                                PDV.BlockInput(False)
                                If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                    lCancelarTransacao = True
                                    Exit Do
                                Else
                                    PDV.DoEvents()
                                    TEFFimTransacao()
                                    PDV.DoEvents()
                                End If
                            Loop
                        End If
                    End If

                    ' A matching reply with 009 other than "0" releases input, shows the
                    ' description, deletes the reply and its copy and returns False without
                    ' storing a row or sending a confirmation.
                    If lStatus = "CRT" And CLng(lControleVR) = lControle Then

                        If lDocNo <> "0" Then
                            PDV.BlockInput(False)
                            MsgBox(Trim(lCancelamentoRespDescricao))
                            On Error Resume Next
                            If IO.File.Exists(lRes & "IntPos.001") Then
                                IO.File.Delete(lRes & "IntPos.001")
                            End If
                            If IO.File.Exists(lResBKP & "IntPos.001") Then
                                IO.File.Delete(lResBKP & "IntPos.001")
                            End If
                            On Error GoTo 0
                            Return False
                        End If

                        If PDV.glCodigoOperador = 0 Then
                            PDV.glCommander.GravarLog("TEFDiscado - 8", True, "", "")
                        End If

                        'Grava a Transação'
                        On Error Resume Next
                        ' From here to the Execute, an error in any statement skips only that
                        ' statement, so a failed column or a failed insert does not stop the
                        ' confirmation that follows. Each row gets a new GUID as Controle and
                        ' byControleCondicaoPgto as ControleOrigem.
                        lTblTEFTransacao.Clear()
                        lTblTEFTransacao.Add("Controle", Guid.NewGuid().ToString, SQLiteData.RecordsetSQLite.TP.Texto_2)
                        lTblTEFTransacao.Add("ControleOrigem", byControleCondicaoPgto, SQLiteData.RecordsetSQLite.TP.Texto_2)
                        lTblTEFTransacao.Add("CodigoModalidade", Mid(Trim(lCodigoModalidade), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)

                        ' NomeModalidade is added only for the listed 011 codes; an unlisted code
                        ' such as "30" leaves that column out of the insert entirely.
                        Select Case Trim(lCodigoModalidade)
                            Case "00"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Administrativa"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "10"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Crédito à Vista"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "11"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Crédito Parcelado pelo Estabelecimento"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "12"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Crédito Parcelado pela Administradora"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "13"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Pré-Autorização com Cartão de Crédito"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "20"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Débito à Vista"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "21"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Débito Pré-Datado"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "22"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Cartão de Débito Parcelada"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "40"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("CDC"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "50"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Convênio"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "70"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Consulta Cheque"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "99"
                                lTblTEFTransacao.Add("NomeModalidade", Trim("Outras"), SQLiteData.RecordsetSQLite.TP.Texto_2)
                        End Select


                        ' The institution name is stored up to 50 characters, while the exact
                        ' trimmed name decides BandeiraNFCe below.
                        lTblTEFTransacao.Add("NomeInstituicao", Mid(Trim(lNomeInstituicao), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)

                        ' BandeiraNFCe is "01", "02" or "06" for three exact institution names and
                        ' "99" for any other value, including an empty one.
                        Select Case Trim(lNomeInstituicao)
                            Case "VISA"
                                lTblTEFTransacao.Add("BandeiraNFCe", Mid(Trim("01"), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "MASTERCARD"
                                lTblTEFTransacao.Add("BandeiraNFCe", Mid(Trim("02"), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case "ELO"
                                lTblTEFTransacao.Add("BandeiraNFCe", Mid(Trim("06"), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                            Case Else
                                lTblTEFTransacao.Add("BandeiraNFCe", Mid(Trim("99"), 1, 50), SQLiteData.RecordsetSQLite.TP.Texto_2)
                        End Select

                        ' The 013 value feeds two columns with different limits: up to 150
                        ' characters in NumeroAutorizacaoNFCe and up to 20 in NSUAutorizador.
                        lTblTEFTransacao.Add("NumeroAutorizacaoNFCe", Mid(Trim(lNSUAutorizador), 1, 150), SQLiteData.RecordsetSQLite.TP.Texto_2)
                        lTblTEFTransacao.Add("NumeroParcelas", Mid(Trim(lNumeroParcelas), 1, 10), SQLiteData.RecordsetSQLite.TP.Texto_2)

                        ' DataPreDatado is added only when the 024 value is not blank, formatted
                        ' by RetornaData, so "ABCDEFGH" is stored as "AB/CD/EFGH".
                        If Trim(lCancelamentoRespCodigoAdicional) <> "" Then
                            lTblTEFTransacao.Add("DataPreDatado", Mid(Trim(RetornaData(lCancelamentoRespCodigoAdicional)), 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)
                        End If

                        ' DataHoraTransacao joins the formatted 022 and 023 values with a space,
                        ' uses the 022 value alone when 023 is blank, and is left out when 022 is
                        ' blank.
                        If Trim(lDataTransacao) <> "" Then
                            If Trim(lHoraTransacao) <> "" Then
                                lTblTEFTransacao.Add("DataHoraTransacao", RetornaData(lDataTransacao) & " " & RetornaHora(lHoraTransacao), SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                            Else
                                lTblTEFTransacao.Add("DataHoraTransacao", RetornaData(lDataTransacao), SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                            End If
                        End If

                        ' Valor is the 003 amount after division by 100, and NSU takes the 012
                        ' value; both are passed with the Decimal_0 type.
                        lTblTEFTransacao.Add("Valor", lValor, SQLiteData.RecordsetSQLite.TP.Decimal_0)

                        lTblTEFTransacao.Add("NSU", lCancelamentoDocNo, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                        lTblTEFTransacao.Add("NSUAutorizador", Mid(Trim(lNSUAutorizador), 1, 20), SQLiteData.RecordsetSQLite.TP.Texto_2)

                        lTblTEFTransacao.Add("CodigoAutorizadora", Trim(lRede), SQLiteData.RecordsetSQLite.TP.Texto_2)

                        ' Filial and Terminal come from the terminal settings; every inserted row
                        ' also gets Alterado 1, StatusSincronizacao 0, the current date and time
                        ' and the operator code.
                        lTblTEFTransacao.Add("Filial", PDV.glTblPDVTerminal.Item("Filial"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                        lTblTEFTransacao.Add("Terminal", PDV.glTblPDVTerminal.Item("Codigo"), SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                        lTblTEFTransacao.Add("Alterado", 1, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                        lTblTEFTransacao.Add("StatusSincronizacao", 0, SQLiteData.RecordsetSQLite.TP.Decimal_0)
                        lTblTEFTransacao.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
                        lTblTEFTransacao.Add("OperadorAlt", PDV.glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
                        ' Insert(False) supplies the column and value part that follows the table
                        ' name in the INSERT statement.
                        SQLiteFunctions.dbCupomLite.Execute("INSERT INTO TEFTransacao" & lTblTEFTransacao.Insert(False))
                        On Error GoTo 0

                        If PDV.glCodigoOperador = 0 Then
                            PDV.glCommander.GravarLog("TEFDiscado - 9", True, "", "")
                        End If

                        PDV.BlockInput(False)

                        Exit Do
                    End If
                End If
            Loop

            PDV.BlockInput(False)

            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 10", True, "", "")
            End If

            ' lCancelarTransacao is True only when the operator answered No to a print retry; then
            ' NCN is sent and a summary of the cancelled sale is shown.
            If lCancelarTransacao = False Then
                lDadosResposta = "CNF"
            Else
                lDadosResposta = "NCN"
                lTemp = "Cancelada a Transação: " & vbNewLine & "Doc No: " & lCancelamentoDocNo & vbNewLine & "Rede: " & lRede & vbNewLine
                If IsNumeric(lValor) Then
                    If CDbl(lValor) > 0 Then
                        lTemp = lTemp & "Valor: R$ " & Format(CDec(lValor), "###,##0.00")
                    End If
                End If
                MsgBox(lTemp)
            End If

            ' Unlike the ADM confirmation, this one also carries field 002 with
            ' PDV.glNFCe_UltimaNota, and does so whether or not byVinculado is set.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = " & lDadosResposta)
            PrintLine(1, "001-000 = " & lControle)
            PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
            PrintLine(1, "010-000 = " & lRede)
            PrintLine(1, "012-000 = " & lCancelamentoDocNo)
            PrintLine(1, "027-000 = " & lDadosAdicionais)
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If
            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")

            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 11", True, "", "")
            End If
            ' Same confirmation wait as in TefVRADM: a match on the sent status and this control
            ' deletes the reply and its copy, and from the seventh second the operator is offered
            ' a restart of the client.
            For lTimeOut = 1 To 8
                If lCancelarTransacao Then
                Else
                End If
                PDV.DoEvents()
                System.Threading.Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = lDadosResposta And CLng(lControleVR) = lControle Then
                        lTimeOut = 0
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0
                        Exit For
                    End If
                End If

                ' Yes restarts the client, checks it with TefVRATV and rewrites the confirmation,
                ' then lTimeOut is reset so Next continues from 1; No returns False with the reply
                ' files kept for TefVRNCN.
                If lTimeOut >= 7 Then
                    Do While True
                        If MsgBox("TEF não está ativo. A Automação Comercial tentará ATIVA-LO. Se o TEF ainda não estiver ativo, ATIVE O GERENCIADOR PADRÃO manualmente para que a transação seja efetivada. Continuar agora?", vbYesNo + vbQuestion) = vbYes Then
                            'Tenta Ativar TEF'
                            On Error Resume Next
                            If TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 4 Then
                                Shell("C:\tef_disc\tef_disc.exe", vbMinimizedFocus)
                            End If

                            If TEF.glTEFDiscadoRealizado = 2 Then
                                Shell("C:\tef_dial\tef_dial.exe", vbMinimizedFocus)
                            End If

                            If IO.File.Exists(lReq & "IntPos.001") Then
                                IO.File.Delete(lReq & "IntPos.001")
                            End If

                            If IO.File.Exists(lRes & "IntPos.sts") Then
                                IO.File.Delete(lRes & "IntPos.sts")
                            End If
                            On Error GoTo 0

                            If TefVRATV() Then
                                FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
                                PrintLine(1, "000-000 = " & lDadosResposta)
                                PrintLine(1, "001-000 = " & lControle)
                                PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
                                PrintLine(1, "010-000 = " & lRede)
                                PrintLine(1, "012-000 = " & lCancelamentoDocNo)
                                PrintLine(1, "027-000 = " & lDadosAdicionais)
                                PrintLine(1, "999-999 = 0")
                                FileClose(1)

                                On Error Resume Next
                                If IO.File.Exists(lReq & "IntPos.001") Then
                                    IO.File.Delete(lReq & "IntPos.001")
                                End If
                                If IO.File.Exists(lRes & "IntPos.sts") Then
                                    IO.File.Delete(lRes & "IntPos.sts")
                                End If
                                On Error GoTo 0

                                Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
                                Exit Do
                            End If
                        Else
                            Return False
                        End If
                    Loop
                    lTimeOut = 0
                End If
            Next

            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 12", True, "", "")
            End If

            If lTimeOut > 0 Then
                If PDV.glCodigoOperador = 0 Then
                    PDV.glCommander.GravarLog("TEFDiscado - 13", True, "", "")
                End If
                MsgBox("TEF não está ativo.")
                Return False
            End If


            If PDV.glCodigoOperador = 0 Then
                PDV.glCommander.GravarLog("TEFDiscado - 14", True, "", "")
            End If

            Return True

        End If

        ' Reached when byTipo is neither 0 nor 1, or after byTipo 0 accepted a matching reply
        ' whose 009 value is "0".
        If PDV.glCodigoOperador = 0 Then
            PDV.glCommander.GravarLog("TEFDiscado - 15", True, "", "")
        End If

        Return True

    End Function

    ''' <summary>
    ''' Trims the text and puts slashes after its second and fourth characters, keeping at most four
    ''' more: "ABCDEFGH" gives "AB/CD/EFGH". A blank value returns an empty string, and a short one
    ''' keeps both slashes, so "ABC" gives "AB/C/".
    ''' </summary>
    Public Function RetornaData(byData As String) As String

        RetornaData = ""

        byData = Trim(byData)
        If byData <> "" Then
            RetornaData = Mid(byData, 1, 2) & "/"
            RetornaData = RetornaData & Mid(byData, 3, 2) & "/"
            RetornaData = RetornaData & Mid(byData, 5, 4)
        End If

    End Function

    ''' <summary>
    ''' Same scheme with colons and two-character groups: "123456" gives "12:34:56", "1234" gives
    ''' "12:34:" and blank input returns an empty string.
    ''' </summary>
    Public Function RetornaHora(byHora As String) As String

        RetornaHora = ""

        byHora = Trim(byHora)
        If byHora <> "" Then
            RetornaHora = Mid(byHora, 1, 2) & ":"
            RetornaHora = RetornaHora & Mid(byHora, 3, 2) & ":"
            RetornaHora = RetornaHora & Mid(byHora, 5, 2)
        End If

    End Function

    ''' <summary>
    ''' Cheque check, with the same two-call shape as TefVRCRT: byTipo 0 sends CHQ and waits for the
    ''' reply, and byTipo 1 prints the receipt and sends CNF or NCN. As in TefVRCRT, byControle is
    ''' ByRef, so the number chosen in the byTipo 0 path goes back for the byTipo 1 call.
    ''' </summary>
    Public Function TefVRCHQ(byControleMovimento As String, byCondicaoPgto As Long, ByRef byControle As Long, byValor As Decimal, byTipo As Byte, byVinculado As Boolean, byCaption As Object) As Boolean

        Dim lStr As String
        Dim lTemp As String = ""
        Dim lControle As Long

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        Dim lDocNo As String = ""
        Dim lRede As String = ""
        Dim lValor As String = ""
        Dim lDadosResposta As String = ""
        Dim lDadosAdicionais As String = ""

        Dim lCancelamentoDocNo As String = ""
        Dim lCancelamentoRespCodigo As String = ""
        Dim lCancelamentoRespDescricao As String = ""

        Dim lResp As Boolean

        If TEFSetarCaminho() = False Then
            Return False
        End If

        ' lResp starts True, so a byTipo other than 0 or 1 returns True without touching any file.
        lResp = True

        'Controle da Venda'
        lControle = byControle

        Dim lCancelarTransacao As Boolean = False

        ' Picks a new control number, writes it back through byControle and sends CHQ with the
        ' amount, and field 002 only with byVinculado.
        If byTipo = 0 Then

            Randomize()
            lControle = Int((9999 - 1 + 1) * Rnd() + 1)
            byControle = lControle
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = CHQ")
            'Controle do VR'
            PrintLine(1, "001-000 = " & lControle)

            If byVinculado Then
                'Ultimo Cupom Emitido
                PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
            End If

            PrintLine(1, "003-000 = " & Format((byValor * 100), "000"))

            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If

            If IO.File.Exists(lRes & "IntPos.001") Then
                IO.File.Delete(lRes & "IntPos.001")
            End If

            If IO.File.Exists(lResBKP & "IntPos.001") Then
                IO.File.Delete(lResBKP & "IntPos.001")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Eight one-second polls for the CHQ acknowledgement, half of what the CRT flow
            ' allows; without a match lTimeOut ends at 9 and the call returns False.
            For lTimeOut = 1 To 8
                byCaption.text = "Consultando Cheque"
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = "CHQ" And CLng(lControleVR) = lControle Then
                        lTimeOut = 0
                        Exit For
                    End If
                End If
            Next

            If lTimeOut > 0 Then
                lResp = False
                MsgBox("TEF não está ativo.")
                Return lResp
            End If

            ' Waits with no time limit for the reply, copying it to lResBKP before reading, as in
            ' the CRT flow.
            lResp = True
            Do While True
                byCaption.text = "Consultando Cheque"
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Copia Arquivo de Resposta
                    On Error Resume Next
                    FileCopy(lRes & "IntPos.001", lResBKP & "IntPos.001")
                    On Error GoTo 0

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        If Mid(lStr, 1, 3) = "003" Then
                            If IsNumeric(Mid(lStr, 11, 12)) And Trim(Mid(lStr, 11, 12)) <> "" Then
                                lValor = CDbl(Mid(lStr, 11, 12)) / 100
                            End If
                        End If
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If
                    Loop
                    FileClose(1)

                    ' A positive 028 code only shows the description in byCaption here; the
                    ' receipt is printed in the byTipo 1 call.
                    If lCancelamentoRespCodigo <> "" Then
                        If CLng(lCancelamentoRespCodigo) > 0 Then
                            'Cancela Transação'
                            lCancelarTransacao = False
                            byCaption.text = lCancelamentoRespDescricao
                            PDV.DoEvents()
                        End If
                    End If

                    ' A matching reply with 009 other than "0" returns False after deleting the
                    ' reply and its copy. With 009 "0" the reply stays for the byTipo 1 call, the
                    ' description is shown only when 028 is exactly "0", and the call returns
                    ' True.
                    If lStatus = "CHQ" And CLng(lControleVR) = lControle Then

                        If lDocNo <> "0" Then
                            MsgBox(Trim(lCancelamentoRespDescricao))
                            lResp = False
                            On Error Resume Next
                            If IO.File.Exists(lRes & "IntPos.001") Then
                                IO.File.Delete(lRes & "IntPos.001")
                            End If
                            If IO.File.Exists(lResBKP & "IntPos.001") Then
                                IO.File.Delete(lResBKP & "IntPos.001")
                            End If
                            On Error GoTo 0
                            Return lResp
                        End If
                        If lDocNo = "0" And lCancelamentoRespCodigo = "0" Then
                            MsgBox(Trim(lCancelamentoRespDescricao))
                        End If
                        Exit Do
                    Else
                        ' Unlike the CRT flow, any reply that does not match, whether by status or
                        ' by control number, ends the call with False after deleting the reply and
                        ' its copy.
                        MsgBox(Trim(lCancelamentoRespDescricao))
                        lResp = False
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0
                        Return lResp
                    End If
                End If
            Loop
        End If


        ' Reads the reply kept by the byTipo 0 call, prints its receipt and confirms it; no
        ' transaction row is stored for a cheque check.
        If byTipo = 1 Then


            ' A reply that does not match is neither deleted nor accepted, so this loop re-reads
            ' the same file each second until it changes.
            Do While True
                byCaption.text = "Consultando Cheque"
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Copia Arquivo de Resposta
                    On Error Resume Next
                    FileCopy(lRes & "IntPos.001", lResBKP & "IntPos.001")
                    On Error GoTo 0

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        If Mid(lStr, 1, 3) = "003" Then
                            lValor = CDbl(Mid(lStr, 11, 12)) / 100
                        End If
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If
                    Loop
                    FileClose(1)

                    ' A reply without a 028 line counts as no receipt lines.
                    If Val(lCancelamentoRespCodigo) > 0 And lStatus = "CHQ" And CLng(lControleVR) = lControle Then
                        'Cancela Transação'
                        lCancelarTransacao = False
                        byCaption.text = lCancelamentoRespDescricao
                        PDV.DoEvents()

                        'Imprime Comprovante
                        If byVinculado Then
                            ' Same print retries as the CRT flow, with byCaption showing the
                            ' description while printing and a pending-cancel caption between
                            ' attempts; No sets lCancelarTransacao so the confirmation becomes
                            ' NCN.
                            Do While TEFDiscadoImprimir(byControleMovimento, byCondicaoPgto) = False
                                PDV.BlockInput(False)
                                If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                    lCancelarTransacao = True
                                    Exit Do
                                Else
                                    byCaption.text = "Cancelando Transação Pendente"
                                    PDV.DoEvents()
                                    TEFFimTransacao()
                                    byCaption.text = lCancelamentoRespDescricao
                                    PDV.DoEvents()
                                End If
                            Loop
                        Else
                            Do While TEFDiscadoImprimir() = False
                                PDV.BlockInput(False)
                                If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                    lCancelarTransacao = True
                                    Exit Do
                                Else
                                    byCaption.text = "Cancelando Transação Pendente"
                                    PDV.DoEvents()
                                    TEFFimTransacao()
                                    byCaption.text = lCancelamentoRespDescricao
                                    PDV.DoEvents()
                                End If
                            Loop
                        End If

                    End If

                    ' A matching reply with 009 other than "0" shows the description, deletes the
                    ' reply and its copy and returns False without a confirmation; with "0" the
                    ' loop ends and the confirmation is sent.
                    If lStatus = "CHQ" And CLng(lControleVR) = lControle Then

                        If lDocNo <> "0" Then
                            MsgBox(Trim(lCancelamentoRespDescricao))
                            lResp = False
                            On Error Resume Next
                            If IO.File.Exists(lRes & "IntPos.001") Then
                                IO.File.Delete(lRes & "IntPos.001")
                            End If
                            If IO.File.Exists(lResBKP & "IntPos.001") Then
                                IO.File.Delete(lResBKP & "IntPos.001")
                            End If
                            On Error GoTo 0
                            Return lResp
                        End If
                        If lDocNo = "0" And lCancelamentoRespCodigo = "0" Then
                        End If
                        Exit Do
                    End If
                End If
            Loop

            ' NCN is chosen only after the operator declined a print retry, and then a summary
            ' with the 012 value, the 010 value and any positive amount is shown.
            If lCancelarTransacao = False Then
                lDadosResposta = "CNF"
            Else
                lDadosResposta = "NCN"
                lTemp = "Cancelada a Transação: " & vbNewLine & "Doc No: " & lCancelamentoDocNo & vbNewLine & "Rede: " & lRede & vbNewLine
                If IsNumeric(lValor) Then
                    If CDbl(lValor) > 0 Then
                        lTemp = lTemp & "Valor: R$ " & Format(CDec(lValor), "###,##0.00")
                    End If
                End If
                MsgBox(lTemp)
            End If

            ' The confirmation carries this call's control number, field 002 with
            ' PDV.glNFCe_UltimaNota, and the 010, 012 and 027 values from the reply.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = " & lDadosResposta)
            PrintLine(1, "001-000 = " & lControle)
            PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
            PrintLine(1, "010-000 = " & lRede)
            PrintLine(1, "012-000 = " & lCancelamentoDocNo)
            PrintLine(1, "027-000 = " & lDadosAdicionais)
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Same confirmation wait and restart prompt as in the CRT flow, with byCaption showing
            ' whether a cancel or a plain finish is being confirmed.
            For lTimeOut = 1 To 8
                If lCancelarTransacao Then
                    byCaption.text = "Cancelando Transação"
                Else
                    byCaption.text = "Finalizando Consulta"
                End If
                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)
                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = lDadosResposta And CLng(lControleVR) = lControle Then
                        lTimeOut = 0
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        If IO.File.Exists(lResBKP & "IntPos.001") Then
                            IO.File.Delete(lResBKP & "IntPos.001")
                        End If
                        On Error GoTo 0
                        Exit For
                    End If
                End If
                ' Yes restarts the client and, once TefVRATV reports it active, rewrites the
                ' confirmation and resets lTimeOut so the wait starts over; No returns False and
                ' keeps the reply files.
                If lTimeOut >= 7 Then
                    Do While True
                        If MsgBox("TEF não está ativo. A Automação Comercial tentará ATIVA-LO. Se o TEF ainda não estiver ativo, ATIVE O GERENCIADOR PADRÃO manualmente para que a transação seja efetivada. Continuar agora?", vbYesNo + vbQuestion) = vbYes Then
                            'Tenta Ativar TEF'
                            On Error Resume Next
                            If TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 4 Then
                                Shell("C:\tef_disc\tef_disc.exe", vbMinimizedFocus)
                            End If

                            If TEF.glTEFDiscadoRealizado = 2 Then
                                Shell("C:\tef_dial\tef_dial.exe", vbMinimizedFocus)
                            End If

                            If IO.File.Exists(lReq & "IntPos.001") Then
                                IO.File.Delete(lReq & "IntPos.001")
                            End If

                            If IO.File.Exists(lRes & "IntPos.sts") Then
                                IO.File.Delete(lRes & "IntPos.sts")
                            End If
                            On Error GoTo 0

                            If TefVRATV() Then
                                FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
                                PrintLine(1, "000-000 = " & lDadosResposta)
                                PrintLine(1, "001-000 = " & lControle)
                                PrintLine(1, "002-000 = " & PDV.glNFCe_UltimaNota)
                                PrintLine(1, "010-000 = " & lRede)
                                PrintLine(1, "012-000 = " & lCancelamentoDocNo)
                                PrintLine(1, "027-000 = " & lDadosAdicionais)
                                PrintLine(1, "999-999 = 0")
                                FileClose(1)

                                On Error Resume Next
                                If IO.File.Exists(lReq & "IntPos.001") Then
                                    IO.File.Delete(lReq & "IntPos.001")
                                End If

                                If IO.File.Exists(lRes & "IntPos.sts") Then
                                    IO.File.Delete(lRes & "IntPos.sts")
                                End If
                                On Error GoTo 0

                                Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
                                Exit Do
                            End If
                        Else
                            lResp = False
                            Return lResp
                        End If
                    Loop
                    lTimeOut = 0
                Else
                    lResp = True
                End If
            Next

            ' On the match path lTimeOut is 0 here, so lResp comes out True.
            If lTimeOut > 0 Then
                lResp = False
                MsgBox("TEF não está ativo.")
            Else
                lResp = True

            End If

        End If
        Return lResp
    End Function


    ''' <summary>
    ''' Recovers an unfinished exchange: it looks at the reply left in lRes, restores it from the
    ''' lResBKP copy when it is missing, empty or carries the FF marker, and when the reply belongs
    ''' to an operation still open sends NCN with the reply's own control number. Returns True when
    ''' there is nothing to undo or the NCN is acknowledged, and False when the operator declines
    ''' the restart prompt. It creates no new control number and ignores the result of its TefVRATV
    ''' call.
    ''' </summary>
    Public Function TefVRNCN() As Boolean

        Dim lStr As String
        Dim lTemp As String = ""

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        Dim lDocNo As String = ""
        Dim lRede As String = ""
        Dim lValor As String = ""
        Dim lDadosResposta As String = ""
        Dim lDadosAdicionais As String = ""

        Dim lCancelamentoDocNo As String = ""
        Dim lCancelamentoValor As String = ""
        Dim lCancelamentoRespCodigo As String = ""
        Dim lCancelamentoRespDescricao As String = ""

        Dim lResp As Boolean

        If TEFSetarCaminho() = False Then
            Return False
        End If

        lResp = True

        ' An empty live reply is replaced by the backup copy when one exists; with no backup the
        ' empty file stays and parses to empty fields below.
        If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
            If FileLen(lRes & "IntPos.001") = 0 Then
                If UCase(Dir(lResBKP & "IntPos.001")) = UCase("IntPos.001") Then
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.001") Then
                        IO.File.Delete(lRes & "IntPos.001")
                    End If
                    FileCopy(lResBKP & "IntPos.001", lRes & "IntPos.001")
                    On Error GoTo 0
                End If
            Else
                On Error Resume Next
                ' The whole file is read into a string of its byte length so the FF marker can be
                ' found anywhere in it. Errors in this read are ignored and leave lTemp as spaces,
                ' which contains no marker.
                lTemp = Space(FileLen(lRes & "IntPos.001"))
                FileClose(1)
                FileOpen(1, lRes & "IntPos.001", OpenMode.Binary, OpenAccess.Read)
                FileGet(1, lTemp)
                FileClose(1)
                On Error GoTo 0
                ' InStr with CompareMethod.Text matches the marker regardless of case. A live
                ' reply marked FF is replaced by the backup when one exists; otherwise it stays
                ' and is handled below by deleting it.
                If InStr(1, lTemp, "009-000 = FF", CompareMethod.Text) > 0 Then
                    If UCase(Dir(lResBKP & "IntPos.001")) = UCase("IntPos.001") Then
                        On Error Resume Next
                        If IO.File.Exists(lRes & "IntPos.001") Then
                            IO.File.Delete(lRes & "IntPos.001")
                        End If
                        FileCopy(lResBKP & "IntPos.001", lRes & "IntPos.001")
                        On Error GoTo 0
                    End If
                End If
                lTemp = ""
            End If
        Else
            ' With no live reply, the backup copy, if any, becomes the reply to recover.
            If UCase(Dir(lResBKP & "IntPos.001")) = UCase("IntPos.001") Then
                On Error Resume Next
                FileCopy(lResBKP & "IntPos.001", lRes & "IntPos.001")
                On Error GoTo 0
            End If
        End If

        Dim lCancelar As Boolean = False

        If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
            'Abre Arquivo com Resposta
            FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
            Do While Not EOF(1)
                lStr = LineInput(1)

                If Mid(lStr, 1, 3) = "000" Then
                    lStatus = Mid(lStr, 11, 3)
                End If
                If Mid(lStr, 1, 3) = "001" Then
                    lControleVR = Mid(lStr, 11, 5)
                End If
                ' The 002 value, trimmed and at most ten characters, is sent back unchanged as
                ' field 002 of the NCN.
                If Mid(lStr, 1, 3) = "002" Then
                    lValor = Trim(Mid(lStr, 11, 10))
                End If
                ' The 003 amount, in hundredths, is divided by 100 and used only in the message
                ' shown to the operator.
                If Mid(lStr, 1, 3) = "003" Then
                    If IsNumeric(Mid(lStr, 11, 12)) And Trim(Mid(lStr, 11, 12)) <> "" Then
                        lCancelamentoValor = CDbl(Mid(lStr, 11, 12)) / 100
                    End If
                End If
                If Mid(lStr, 1, 3) = "009" Then
                    lDocNo = Mid(lStr, 11, 2)
                End If
                If Mid(lStr, 1, 3) = "010" Then
                    lRede = Mid(lStr, 11, 200)
                End If
                If Mid(lStr, 1, 3) = "012" Then
                    lCancelamentoDocNo = Mid(lStr, 11, 200)
                End If
                If Mid(lStr, 1, 3) = "027" Then
                    lDadosAdicionais = Mid(lStr, 11, 200)
                End If
                If Mid(lStr, 1, 3) = "028" Then
                    lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                End If
                If Mid(lStr, 1, 3) = "030" Then
                    lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                End If
            Loop
            FileClose(1)

            ' A 009 value of exactly "FF" ends recovery: the reply and its copy are deleted and
            ' True is returned without sending anything.
            If lDocNo = "FF" Then
                'Mata o Arquivo de Resposta
                On Error Resume Next
                If IO.File.Exists(lRes & "IntPos.001") Then
                    IO.File.Delete(lRes & "IntPos.001")
                End If
                If IO.File.Exists(lResBKP & "IntPos.001") Then
                    IO.File.Delete(lResBKP & "IntPos.001")
                End If
                On Error GoTo 0

                Return True
            End If

            ' Its result is not used, but it does run a full ATV exchange and shows its message
            ' box before the decision below.
            TefVRATV()

            lCancelar = False

            ' A non-numeric or missing 028 value counts as 0, so only a positive code sets
            ' lCancelar on this test.
            If Not IsNumeric(lCancelamentoRespCodigo) Then
                lCancelamentoRespCodigo = 0
            End If
            If CLng(lCancelamentoRespCodigo) > 0 Then
                lCancelar = True
            End If

            ' A reply whose status is CRT, CHQ, PAG or ADM is cancelled whatever its 028 code. Any
            ' other status with a 028 code of 0 sends nothing and returns True, leaving both reply
            ' files in place.
            If lStatus = "CRT" Or
                lStatus = "CHQ" Or
                lStatus = "PAG" Or
                lStatus = "ADM" Then
                lCancelar = True
            End If

        End If

        If lCancelar Then


            ' The NCN must carry the control number of the operation being undone; a non-numeric
            ' 001 value gives 0, and " 0123" gives 123.
            Dim lControleOrig As Long = 0
            If IsNumeric(lControleVR) Then
                lControleOrig = lControleVR
            End If

            lDadosResposta = "NCN"
            If lCancelamentoDocNo <> "" Then
                lTemp = "Cancelada a Transação: " & vbNewLine & "Doc No: " & lCancelamentoDocNo & vbNewLine & "Rede: " & lRede & vbNewLine
            Else
                lTemp = "Cancelada a Transação: " & vbNewLine & "Rede: " & lRede & vbNewLine
            End If
            If IsNumeric(lCancelamentoValor) Then
                If CDbl(lCancelamentoValor) > 0 Then
                    lTemp = lTemp & "Valor: R$ " & Format(CDec(lCancelamentoValor), "###,##0.00")
                End If
            End If

            MsgBox(lTemp)

            ' Same confirmation layout as the other flows, with the original control number and
            ' the 002, 010, 012 and 027 values taken from the recovered reply.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = " & lDadosResposta)
            PrintLine(1, "001-000 = " & lControleOrig)
            PrintLine(1, "002-000 = " & lValor)
            PrintLine(1, "010-000 = " & lRede)
            PrintLine(1, "012-000 = " & lCancelamentoDocNo)
            PrintLine(1, "027-000 = " & lDadosAdicionais)
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Waits for an IntPos.sts with NCN and the original control number, offering a restart
            ' of the client from the seventh second as the other confirmation waits do.
            For lTimeOut = 1 To 8
                If lCancelar Then
                Else
                End If

                PDV.DoEvents()
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If

                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = lDadosResposta And CLng(lControleVR) = lControleOrig Then
                        lTimeOut = 0
                        Exit For
                    End If
                End If

                If lTimeOut >= 7 Then
                    Do While True
                        If MsgBox("TEF não está ativo. A Automação Comercial tentará ATIVA-LO. Se o TEF ainda não estiver ativo, ATIVE O GERENCIADOR PADRÃO manualmente para que a transação seja efetivada. Continuar agora?", vbYesNo + vbQuestion) = vbYes Then
                            'Tenta Ativar TEF'
                            On Error Resume Next
                            If TEF.glTEFDiscadoRealizado = 1 Or TEF.glTEFDiscadoRealizado = 4 Then
                                Shell("C:\tef_disc\tef_disc.exe", vbMinimizedFocus)
                            End If
                            If TEF.glTEFDiscadoRealizado = 2 Then
                                Shell("C:\tef_dial\tef_dial.exe", vbMinimizedFocus)
                            End If
                            PDV.DoEvents()
                            ' Unlike the other restart prompts, this one pauses five seconds after
                            ' launching the program before checking it with TefVRATV.
                            System.Threading.Thread.Sleep(5000)
                            PDV.DoEvents()

                            If IO.File.Exists(lReq & "IntPos.001") Then
                                IO.File.Delete(lReq & "IntPos.001")
                            End If

                            If IO.File.Exists(lRes & "IntPos.sts") Then
                                IO.File.Delete(lRes & "IntPos.sts")
                            End If
                            On Error GoTo 0

                            If TefVRATV() Then
                                FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
                                PrintLine(1, "000-000 = " & lDadosResposta)
                                PrintLine(1, "001-000 = " & lControleOrig)
                                PrintLine(1, "002-000 = " & lValor)
                                PrintLine(1, "010-000 = " & lRede)
                                PrintLine(1, "012-000 = " & lCancelamentoDocNo)
                                PrintLine(1, "027-000 = " & lDadosAdicionais)
                                PrintLine(1, "999-999 = 0")
                                FileClose(1)

                                On Error Resume Next
                                If IO.File.Exists(lReq & "IntPos.001") Then
                                    IO.File.Delete(lReq & "IntPos.001")
                                End If
                                If IO.File.Exists(lRes & "IntPos.sts") Then
                                    IO.File.Delete(lRes & "IntPos.sts")
                                End If
                                On Error GoTo 0

                                Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
                                Exit Do
                            End If
                        Else
                            lResp = False
                            Return lResp
                        End If
                    Loop
                    lTimeOut = 0
                Else
                    lResp = True
                End If
            Next

            ' On success both the live reply and its copy are deleted, so a later call finds
            ' nothing left to recover.
            If lTimeOut > 0 Then
                lResp = False
                MsgBox("TEF não está ativo.")
            Else
                On Error Resume Next
                If IO.File.Exists(lRes & "IntPos.001") Then
                    IO.File.Delete(lRes & "IntPos.001")
                End If

                If IO.File.Exists(lResBKP & "IntPos.001") Then
                    IO.File.Delete(lResBKP & "IntPos.001")
                End If
                On Error GoTo 0
                lResp = True

            End If

        End If

        Return lResp

    End Function

    ''' <summary>
    ''' Runs a PAG exchange for byValor: an acknowledgement within eight seconds, a reply with no
    ''' time limit, receipt printing when 028 is above zero, and a CNF or NCN confirmation. Unlike
    ''' the other flows it makes no lResBKP copy and deletes each reply right after reading it, and
    ''' its confirmation wait ends after eight seconds with False instead of offering a restart of
    ''' the client.
    ''' </summary>
    Public Function TefPAG(byValor As Decimal, byCaption As Object) As Boolean

        Dim lStr As String = ""
        Dim lTemp As String = ""
        Dim lControle As Long

        Dim lStatus As String = ""
        Dim lControleVR As String = ""
        Dim lTimeOut As Long

        Dim lDocNo As String = ""
        Dim lRede As String = ""
        Dim lValor As String = ""
        Dim lDadosResposta As String = ""
        Dim lDadosAdicionais As String = ""

        Dim lCancelamentoDocNo As String = ""
        Dim lCancelamentoRespCodigo As String = ""
        Dim lCancelamentoRespDescricao As String = ""

        Dim lResp As Boolean

        If TEFSetarCaminho() = False Then
            Return False
        End If

        Randomize()
        lControle = Int((9999 - 1 + 1) * Rnd() + 1)

        FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
        PrintLine(1, "000-000 = PAG")
        PrintLine(1, "001-000 = " & lControle)
        ' The amount goes in whole hundredths with at least three digits, as in the sale request:
        ' 0.05 becomes "005".
        PrintLine(1, "003-000 = " & Format((byValor * 100), "000"))
        PrintLine(1, "999-999 = 0")
        FileClose(1)

        On Error Resume Next
        If IO.File.Exists(lReq & "IntPos.001") Then
            IO.File.Delete(lReq & "IntPos.001")
        End If

        If IO.File.Exists(lRes & "IntPos.sts") Then
            IO.File.Delete(lRes & "IntPos.sts")
        End If

        ' The previous reply in lRes is cleared; the lResBKP copy is left as it is.
        If IO.File.Exists(lRes & "IntPos.001") Then
            IO.File.Delete(lRes & "IntPos.001")
        End If
        On Error GoTo 0

        Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")

        For lTimeOut = 1 To 8
            byCaption.text = "Iniciando Pagamento"
            PDV.DoEvents()
            Thread.Sleep(1000)
            If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                'Abre Arquivo com Resposta
                FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                Do While Not EOF(1)
                    lStr = LineInput(1)
                    If Mid(lStr, 1, 3) = "000" Then
                        lStatus = Mid(lStr, 11, 3)
                    End If
                    If Mid(lStr, 1, 3) = "001" Then
                        lControleVR = Mid(lStr, 11, 5)
                    End If
                Loop
                FileClose(1)

                'Mata o Arquivo de Resposta
                On Error Resume Next
                If IO.File.Exists(lRes & "IntPos.sts") Then
                    IO.File.Delete(lRes & "IntPos.sts")
                End If
                On Error GoTo 0

                If lStatus = "PAG" And CLng(lControleVR) = lControle Then
                    lTimeOut = 0
                    Exit For
                End If
            End If
        Next
        Dim lCancelarTransacao As Boolean = False

        If lTimeOut > 0 Then
            lResp = False
            MsgBox("TEF não está ativo.")
        Else
            lResp = True
            Do While True
                byCaption.text = "Efetuando Pagamento"
                PDV.DoEvents()
                Thread.Sleep(1000)
                ' Polls with no time limit; since each reply read is deleted below, a non-matching
                ' one is dropped and the loop waits for a new file.
                If UCase(Dir(lRes & "IntPos.001")) = UCase("IntPos.001") Then
                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.001", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)

                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                        If Mid(lStr, 1, 3) = "003" Then
                            lValor = CDbl(Mid(lStr, 11, 12)) / 100
                        End If
                        If Mid(lStr, 1, 3) = "009" Then
                            lDocNo = Mid(lStr, 11, 2)
                        End If
                        If Mid(lStr, 1, 3) = "010" Then
                            lRede = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "012" Then
                            lCancelamentoDocNo = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "027" Then
                            lDadosAdicionais = Mid(lStr, 11, 200)
                        End If
                        If Mid(lStr, 1, 3) = "028" Then
                            lCancelamentoRespCodigo = Mid(lStr, 11, 4)
                        End If
                        If Mid(lStr, 1, 3) = "030" Then
                            lCancelamentoRespDescricao = Mid(lStr, 11, 100)
                        End If
                    Loop
                    FileClose(1)

                    ' A positive 028 code prints the receipt from the reply before it is deleted,
                    ' with one second shown in byCaption first. No sets lCancelarTransacao and
                    ' replaces the description, so NCN is sent later.
                    If CLng(lCancelamentoRespCodigo) > 0 Then
                        'Cancela Transação'
                        lCancelarTransacao = False
                        byCaption.text = lCancelamentoRespDescricao
                        PDV.DoEvents()
                        System.Threading.Thread.Sleep(1000)

                        'Imprime Comprovante
                        Do While TEFDiscadoImprimir() = False
                            PDV.BlockInput(False)
                            If MsgBox("Impressora não responde, tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                                lCancelarTransacao = True
                                lCancelamentoRespDescricao = "Operação Cancelada pelo Operador"
                                Exit Do
                            Else
                                byCaption.text = "Cancelando Transação Pendente"
                                PDV.DoEvents()
                                TEFFimTransacao()
                                byCaption.text = lCancelamentoRespDescricao
                                PDV.DoEvents()
                            End If
                        Loop

                    End If

                    ' The reply is removed after every read, matched or not; printing has already
                    ' used it, and the next pass only sees a new file.
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.001") Then
                        IO.File.Delete(lRes & "IntPos.001")
                    End If
                    On Error GoTo 0

                    ' A matching reply with 009 other than "0" shows the description and returns
                    ' True without any confirmation; a 009 of "0" goes on to confirm.
                    If lStatus = "PAG" And CLng(lControleVR) = lControle Then
                        If lDocNo <> "0" Then
                            MsgBox(Trim(lCancelamentoRespDescricao))
                            Return lResp
                        Else
                            Exit Do
                        End If
                    End If
                End If
            Loop

            ' NCN is chosen only after the operator declined a print retry, with a summary of the
            ' 012 value, the 010 value and any positive amount.
            If lCancelarTransacao = False Then
                lDadosResposta = "CNF"
            Else
                lDadosResposta = "NCN"
                lTemp = "Cancelada a Transação: " & vbNewLine & "Doc No: " & lCancelamentoDocNo & vbNewLine & "Rede: " & lRede & vbNewLine
                If IsNumeric(lValor) Then
                    If CDbl(lValor) > 0 Then
                        lTemp = lTemp & "Valor: R$ " & Format(lValor, "###,##0.00")
                    End If
                End If
                MsgBox(lTemp)
            End If

            ' Unlike the CRT and CHQ confirmations, this one sends no field 002.
            FileOpen(1, lReq & "IntPos.tmp", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, "000-000 = " & lDadosResposta)
            PrintLine(1, "001-000 = " & lControle)
            PrintLine(1, "010-000 = " & lRede)
            PrintLine(1, "012-000 = " & lCancelamentoDocNo)
            PrintLine(1, "027-000 = " & lDadosAdicionais)
            PrintLine(1, "999-999 = 0")
            FileClose(1)

            On Error Resume Next
            If IO.File.Exists(lReq & "IntPos.001") Then
                IO.File.Delete(lReq & "IntPos.001")
            End If

            If IO.File.Exists(lRes & "IntPos.sts") Then
                IO.File.Delete(lRes & "IntPos.sts")
            End If

            If IO.File.Exists(lRes & "IntPos.001") Then
                IO.File.Delete(lRes & "IntPos.001")
            End If
            On Error GoTo 0

            Rename(lReq & "IntPos.tmp", lReq & "IntPos.001")
            ' Eight one-second polls for an IntPos.sts echoing the sent status and this control
            ' number, with no restart prompt; without a match lTimeOut ends at 9.
            For lTimeOut = 1 To 8
                If lCancelarTransacao = True Then
                    byCaption.text = "Cancelando Transação"
                    PDV.DoEvents()
                Else
                    byCaption.text = "Finalizando Pagamento"
                    PDV.DoEvents()
                End If
                Thread.Sleep(1000)
                If UCase(Dir(lRes & "IntPos.sts")) = UCase("IntPos.sts") Then

                    'Abre Arquivo com Resposta
                    FileOpen(1, lRes & "IntPos.sts", OpenMode.Input, OpenAccess.Read)
                    Do While Not EOF(1)
                        lStr = LineInput(1)
                        If Mid(lStr, 1, 3) = "000" Then
                            lStatus = Mid(lStr, 11, 3)
                        End If
                        If Mid(lStr, 1, 3) = "001" Then
                            lControleVR = Mid(lStr, 11, 5)
                        End If
                    Loop
                    FileClose(1)

                    'Mata o Arquivo de Resposta
                    On Error Resume Next
                    If IO.File.Exists(lRes & "IntPos.sts") Then
                        IO.File.Delete(lRes & "IntPos.sts")
                    End If
                    On Error GoTo 0

                    If lStatus = lDadosResposta And CLng(lControleVR) = lControle Then
                        lTimeOut = 0
                        Exit For
                    End If
                End If
            Next
            ' A timed-out confirmation returns False after the message; a match returns True.
            If lTimeOut > 0 Then
                lResp = False
                MsgBox("TEF não está ativo.")
            Else
                lResp = True
            End If
        End If
        Return lResp
    End Function

End Module
