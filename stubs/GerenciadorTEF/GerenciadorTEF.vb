' Stand-in for the file-exchange TEF manager (tef_dial.exe / tef_disc.exe, TEF discado, Banrisul and
' Sicredi) and its card terminal. It watches <pasta>\Req\ for IntPos.001, acknowledges each request
' with Resp\IntPos.sts and answers CRT, ADM, CHQ and PAG with Resp\IntPos.001. A card payment whose
' cents are 99 (for example R$ 10,99) is refused ("SALDO INSUFICIENTE"); any other is approved with
' a new NSU and the receipt built from the amount. ATV, CNF and NCN are only acknowledged.
' Start it in the program's working folder: mono GerenciadorTEF.exe "C:\TEF_DIAL" (or "C:\TEF_DISC").
Imports System.IO
Imports System.Threading

Module GerenciadorTEF

    Private fReq As String
    Private fResp As String
    Private fUltimoNSU As Long = (DateTime.Now.Ticks \ TimeSpan.TicksPerSecond) Mod 800000 + 100000

    Sub Main(ByVal byArgs() As String)
        Dim vpPasta As String = If(byArgs.Length > 0, byArgs(0), "C:\TEF_DIAL")
        fReq = vpPasta & "\Req\"
        fResp = vpPasta & "\Resp\"
        Directory.CreateDirectory(fReq)
        Directory.CreateDirectory(fResp)
        Console.WriteLine("Gerenciador TEF em " & vpPasta)
        Do
            If File.Exists(fReq & "IntPos.001") Then
                Dim vpCampos = LerCampos(fReq & "IntPos.001")
                File.Delete(fReq & "IntPos.001")
                Atender(vpCampos)
            End If
            Thread.Sleep(200)
        Loop
    End Sub

    ''' <summary>The fields of a request, by their "NNN-NNN" key; the value starts at column 11.</summary>
    Public Function LerCampos(ByVal byArquivo As String) As Dictionary(Of String, String)
        Dim vpCampos As New Dictionary(Of String, String)
        For Each vpLinha In File.ReadAllLines(byArquivo, Text.Encoding.GetEncoding(1252))
            If vpLinha.Length >= 10 Then vpCampos(vpLinha.Substring(0, 7)) = Mid(vpLinha, 11)
        Next
        Return vpCampos
    End Function

    ''' <summary>Acknowledges the request, waits for the program to take the acknowledgement and writes the reply.</summary>
    Private Sub Atender(ByVal byCampos As Dictionary(Of String, String))
        Dim vpComando As String = byCampos("000-000")
        Dim vpControle As String = byCampos("001-000")
        Console.WriteLine(Format(Now, "HH:mm:ss") & " " & vpComando & " " & vpControle & If(byCampos.ContainsKey("003-000"), " valor " & byCampos("003-000"), ""))
        Escrever(fResp & "IntPos.sts", {"000-000 = " & vpComando, "001-000 = " & vpControle, "999-999 = 0"})
        If vpComando = "ATV" Or vpComando = "CNF" Or vpComando = "NCN" Then Exit Sub

        For i = 1 To 100
            If Not File.Exists(fResp & "IntPos.sts") Then Exit For
            Thread.Sleep(200)
        Next
        Escrever(fResp & "IntPos.001", Resposta(byCampos))
    End Sub

    ''' <summary>
    ''' The reply to CRT, ADM, CHQ or PAG: approved (009 = 0) with NSU, authorization, date, time
    ''' and the receipt lines (028 count, 029-nnn), or refused (009 = 05) with only the message.
    ''' </summary>
    Public Function Resposta(ByVal byCampos As Dictionary(Of String, String)) As String()
        Dim vpComando As String = byCampos("000-000")
        Dim vpCentavos As Long = If(byCampos.ContainsKey("003-000"), CLng(Val(byCampos("003-000"))), 0)
        Dim vpLinhas As New List(Of String) From {"000-000 = " & vpComando, "001-000 = " & byCampos("001-000")}
        If byCampos.ContainsKey("002-000") Then vpLinhas.Add("002-000 = " & byCampos("002-000"))
        If vpCentavos > 0 Then vpLinhas.Add("003-000 = " & vpCentavos)

        If vpCentavos Mod 100 = 99 Then
            vpLinhas.AddRange({"009-000 = 05", "028-000 = 0", "030-000 = SALDO INSUFICIENTE", "999-999 = 0"})
            Return vpLinhas.ToArray()
        End If

        fUltimoNSU += 1
        Dim vpComprovante As New List(Of String) From {
            If(vpComando = "ADM", "COMPROVANTE ADMINISTRATIVO", If(vpComando = "CRT", "CREDITO A VISTA", vpComando)),
            "REDE SUBSTITUTA - VISA", "NSU: " & fUltimoNSU & "  AUT: " & Format(fUltimoNSU Mod 1000000, "000000"),
            Format(Now, "dd/MM/yyyy HH:mm:ss")}
        If vpCentavos > 0 Then vpComprovante.Add("VALOR: R$ " & Format(vpCentavos / 100, "#,##0.00"))
        vpLinhas.AddRange({"009-000 = 0", "010-000 = REDE", "011-000 = " & If(vpComando = "ADM", "00", "10"), "012-000 = " & fUltimoNSU,
                           "013-000 = " & Format(fUltimoNSU Mod 1000000, "000000"), "018-000 = 01", "022-000 = " & Format(Now, "ddMMyyyy"),
                           "023-000 = " & Format(Now, "HHmmss"), "027-000 = " & byCampos("001-000") & fUltimoNSU,
                           "028-000 = " & vpComprovante.Count})
        For i = 0 To vpComprovante.Count - 1
            vpLinhas.Add("029-" & Format(i + 1, "000") & " = """ & vpComprovante(i) & """")
        Next
        vpLinhas.AddRange({"030-000 = TRANSACAO APROVADA", "040-000 = VISA", "999-999 = 0"})
        Return vpLinhas.ToArray()
    End Function

    ''' <summary>Writes under a temporary name and renames it, so the program never reads half a file.</summary>
    Private Sub Escrever(ByVal byArquivo As String, ByVal byLinhas As String())
        File.WriteAllLines(byArquivo & ".tmp", byLinhas, Text.Encoding.GetEncoding(1252))
        If File.Exists(byArquivo) Then File.Delete(byArquivo)
        File.Move(byArquivo & ".tmp", byArquivo)
    End Sub

End Module
