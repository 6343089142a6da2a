''' <summary>
''' Validates Brazilian taxpayer numbers by recomputing their modulo-11 check digits.
''' VerificaCGC_CPF sends a number either to the CNPJ check or to the CPF check. Each check lays the
''' digits out at fixed positions, computes two weighted-sum digits and compares them with the last
''' two. A wrong length or a wrong pair of digits shows an "inválido" message through PDV.MsgBoxNovo
''' and returns False, and a runtime error shows its own text and also ends in False.
''' ValidaInscricaoEstadual checks state registrations against per-state weight tables and accepts
''' registrations from other states.
''' </summary>
Module CGC_CPF

  ' 0 - CNPJ
  ' 1 - CPF
  Public Function VerificaCGC_CPF(ByRef byTipo As Byte, ByRef byDocumento As String) As Boolean

    ' An empty digit string, or exactly "0", is accepted with no message; "00" still goes on to
    ' the digit checks.
    If Len(PDV.glCommander.SoNumeros(byDocumento, "")) = 0 Or PDV.glCommander.SoNumeros(byDocumento, "") = "0" Then
      Return True
    End If

    If byTipo = 0 Then
      VerificaCGC_CPF = DVCGC(byDocumento)
    Else
      VerificaCGC_CPF = DVCPF(byDocumento)
    End If


  End Function

  ''' <summary>
  ''' Uses the same weights as DVCGC, but builds the masked string with CDbl and Format and converts
  ''' each digit with CShort. An empty digit string makes CDbl raise, so it ends in Erro with False.
  ''' </summary>
  Public Function DVCGCOld(ByRef byCampo As String) As Boolean

    On Error GoTo Erro

    Dim Resultado As Boolean
    Dim CGC As Object, Diferenca As Object, Soma1 As Long, Soma1_1 As Long, Soma2_1 As Long, Soma2 As Long, Soma3 As Integer, Soma3_1 As Integer, Soma3_2 As Integer, Ind As Short, Conteudo As String, Str_Renamed As String, Digito1 As Short, Digito2 As Short, Documento As Object

    Resultado = True
    ' CDbl drops leading zeros and the zero-padded mask restores them to 14 places. The slash and
    ' the dash are copied as literals, which gives the layout DVCGC builds by hand.
    CGC = Format(CDbl(PDV.glCommander.SoNumeros(byCampo, "")), "00000000/0000-00")

    If Len(PDV.glCommander.SoNumeros(byCampo, "")) > 0 Then
      ' The length is read from the raw digits before padding, so zeros the user typed count
      ' toward the 14.
      If Not Len(PDV.glCommander.SoNumeros(byCampo, "")) = 14 Then
        PDV.MsgBoxNovo("CNPJ inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
        DVCGCOld = False
        Exit Function
      End If
    End If

    Soma1 = 0
    Soma1_1 = 0
    Soma2_1 = 0
    Soma2 = 0
    Soma3 = 0
    Soma3_1 = 0
    Soma3_2 = 0

    Ind = 0

    'CalculaO PRIMEIRO DIGITO
    Conteudo = Right$(CGC, 7)

    Conteudo = Left$(Conteudo, 4)

    Str_Renamed = Left$(CGC, 8)
    Str_Renamed = Right$(Str_Renamed, 4) & Conteudo

    ' Same window and weights as the first loop in DVCGC.
    For Ind = 2 To 9

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3 = CShort(Left$(Documento, 1))

      Soma3_1 = CShort(Soma3 * Ind)

      Soma1_1 = Soma1_1 + Soma3_1

    Next

    Str_Renamed = Left$(CGC, 4)

    For Ind = 2 To 5

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3_2 = CShort(Left$(Documento, 1))
      Soma3_1 = CShort(Soma3_2 * Ind)
      Soma2_1 = Soma2_1 + Soma3_1

    Next

    Soma1 = Soma1_1 + Soma2_1

    Diferenca = Soma1 / 11
    Diferenca = Int(Diferenca) * 11

    Digito1 = CShort(Soma1 - Diferenca)

    If Digito1 = 0 Or Digito1 = 1 Then
      Digito1 = 0
    Else
      Digito1 = CShort(11 - Digito1)
    End If

    ' Calcula O SEGUNDO DIGITO

    Soma1 = 0
    Soma1_1 = 0
    Soma2_1 = 0
    Soma2 = 0

    Soma3 = 0
    Soma3_1 = 0

    Ind = 0

    Conteudo = Right$(CGC, 7)
    Conteudo = Left$(Conteudo, 4)
    Str_Renamed = Left$(CGC, 8)
    ' Same second-digit window as in DVCGC, with Digito1 appended as the last character.
    Str_Renamed = Right$(Str_Renamed, 3) & Conteudo & Digito1

    For Ind = 2 To 9

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3 = CShort(Left$(Documento, 1))

      Soma3_1 = CShort(Soma3 * Ind)

      Soma1_1 = Soma1_1 + Soma3_1

    Next

    Str_Renamed = Left$(CGC, 5)

    For Ind = 2 To 6

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3_2 = CShort(Left$(Documento, 1))

      Soma3_1 = CShort(Soma3_2 * Ind)

      Soma2_1 = Soma2_1 + Soma3_1

    Next

    Soma1 = Soma1_1 + Soma2_1

    Diferenca = Soma1 / 11

    Diferenca = Int(Diferenca) * 11

    Digito2 = CShort(Soma1 - Diferenca)

    If Digito2 = 0 Or Digito2 = 1 Then
      Digito2 = 0
    Else
      Digito2 = CShort(11 - Digito2)
    End If

    'Confere Digito

    Conteudo = CStr(Digito1) & CStr(Digito2)
    ' A match leaves through Return True, while a mismatch falls through to assign False.
    If Right$(CGC, 2) <> Conteudo Then
      Resultado = False
      PDV.MsgBoxNovo("CNPJ inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
    Else
      Return True
    End If

    DVCGCOld = Resultado

Sai:

    Exit Function

Erro:
    PDV.MsgBoxNovo(ErrorToString(), "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)

    Resume Sai

  End Function
  ''' <summary>
  ''' Follows DVCGCOld step by step, but takes the characters from TrataMascaraDocumento. Each
  ''' character is converted as its code minus 48, so '0'-'9' become 0-9, and a non-digit gives some
  ''' other number instead of raising as CShort would.
  ''' </summary>
  Public Function DVCGC(ByRef byCampo As String) As Boolean

    On Error GoTo Erro

    Dim Resultado As Boolean
    Dim CGC As Object, Diferenca As Object, Soma1 As Long, Soma1_1 As Long, Soma2_1 As Long, Soma2 As Long, Soma3 As Integer, Soma3_1 As Integer, Soma3_2 As Integer, Ind As Short, Conteudo As String, Str_Renamed As String, Digito1 As Short, Digito2 As Short, Documento As Object

    Resultado = True
    CGC = PDV.glCommander.TrataMascaraDocumento(byCampo.ToString)


    ' A result that is not empty is rejected here with a message unless it is exactly 14
    ' characters long.
    If Len(CGC) > 0 Then
      If Not Len(CGC) = 14 Then
        PDV.MsgBoxNovo("CNPJ inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
        DVCGC = False
        Exit Function
      End If
    End If

    ' Builds a 17-character layout: root at 1-8, '/', branch at 10-13, '-', check digits at 15-16.
    ' Every Left$/Right$ slice below depends on these positions.
    CGC = Mid(CGC, 1, 8) & "/" & Mid(CGC, 9, 4) & "-" & Mid(CGC, 13, 2)

    Soma1 = 0
    Soma1_1 = 0
    Soma2_1 = 0
    Soma2 = 0
    Soma3 = 0
    Soma3_1 = 0
    Soma3_2 = 0

    Ind = 0

    'CalculaO PRIMEIRO DIGITO
    Conteudo = Right$(CGC, 7)

    Conteudo = Left$(Conteudo, 4)

    Str_Renamed = Left$(CGC, 8)
    ' Root digits 5-8 followed by the four branch digits form the 8-character window for the first
    ' loop.
    Str_Renamed = Right$(Str_Renamed, 4) & Conteudo

    ' Right$(Str, Ind - 1) followed by Left$ 1 reads the digit Ind-1 places from the right. The
    ' last character of the window gets weight 2 and the first gets weight 9.
    For Ind = 2 To 9

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3 = CShort(Asc(Left$(Documento, 1)) - 48)

      Soma3_1 = CShort(Soma3 * Ind)

      Soma1_1 = Soma1_1 + Soma3_1

    Next

    Str_Renamed = Left$(CGC, 4)

    ' Root digits 1-4 get weights 5 down to 2, which completes the series 5,4,3,2,9,8,7,6,5,4,3,2
    ' over the 12 base digits.
    For Ind = 2 To 5

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3_2 = CShort(Asc(Left$(Documento, 1)) - 48)
      Soma3_1 = CShort(Soma3_2 * Ind)
      Soma2_1 = Soma2_1 + Soma3_1

    Next

    Soma1 = Soma1_1 + Soma2_1

    ' Subtracting 11 times the truncated quotient leaves the sum mod 11. For 11222333000181 the
    ' first sum is 102, the remainder is 3 and the digit is 11-3 = 8.
    Diferenca = Soma1 / 11
    Diferenca = Int(Diferenca) * 11

    Digito1 = CShort(Soma1 - Diferenca)

    ' Remainders 0 and 1 would give 11 or 10, which are not single digits, so both become 0.
    If Digito1 = 0 Or Digito1 = 1 Then
      Digito1 = 0
    Else
      Digito1 = CShort(11 - Digito1)
    End If

    ' Calcula O SEGUNDO DIGITO

    Soma1 = 0
    Soma1_1 = 0
    Soma2_1 = 0
    Soma2 = 0

    Soma3 = 0
    Soma3_1 = 0

    Ind = 0

    Conteudo = Right$(CGC, 7)
    Conteudo = Left$(Conteudo, 4)
    Str_Renamed = Left$(CGC, 8)
    ' The window moves one place left to root digits 6-8, the branch and Digito1, and the loop
    ' after it covers root digits 1-5. This gives weights 6,5,4,3,2,9,8,7,6,5,4,3,2 over 13
    ' digits.
    Str_Renamed = Right$(Str_Renamed, 3) & Conteudo & Digito1

    For Ind = 2 To 9

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3 = CShort(Asc(Left$(Documento, 1)) - 48)

      Soma3_1 = CShort(Soma3 * Ind)

      Soma1_1 = Soma1_1 + Soma3_1

    Next

    Str_Renamed = Left$(CGC, 5)

    For Ind = 2 To 6

      Documento = Right$(Str_Renamed, Ind - 1)

      Soma3_2 = CShort(Asc(Left$(Documento, 1)) - 48)

      Soma3_1 = CShort(Soma3_2 * Ind)

      Soma2_1 = Soma2_1 + Soma3_1

    Next

    Soma1 = Soma1_1 + Soma2_1

    Diferenca = Soma1 / 11

    Diferenca = Int(Diferenca) * 11

    ' In the example the second sum is 120 and its remainder is 10, so the digit is 1, and "81"
    ' matches the last two characters.
    Digito2 = CShort(Soma1 - Diferenca)

    If Digito2 = 0 Or Digito2 = 1 Then
      Digito2 = 0
    Else
      Digito2 = CShort(11 - Digito2)
    End If

    'Confere Digito

    Conteudo = CStr(Digito1) & CStr(Digito2)
    ' The digits are compared as text: the last two characters against the two computed digits
    ' joined together.
    If Right$(CGC, 2) <> Conteudo Then
      Resultado = False
      PDV.MsgBoxNovo("CNPJ inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
    Else
      Return True
    End If

    DVCGC = Resultado

Sai:

    Exit Function

Erro:
    ' The function value is never set on this path, so after the message the call returns False.
    PDV.MsgBoxNovo(ErrorToString(), "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)

    Resume Sai

  End Function

  ''' <summary>
  ''' Checks a CPF. The first nine digits carry weights 10 down to 2 for the first check digit, then
  ''' those nine plus that digit carry 11 down to 2 for the second.
  ''' </summary>
  Public Function DVCPF(ByRef byCampo As String) As Boolean

    On Error GoTo Erro

    Dim Resultado As Boolean
    Dim CPF As Object, Diferenca As Object, Soma1 As Integer, Soma2 As Integer, Soma3 As Integer, Soma4 As Integer, Ind As Short, Conteudo As String, Str_Renamed As String, Digito1 As Short, Digito2 As Short, DV As String, Documento As String

    Resultado = True
    ' Padding through CDbl and the mask keeps a leading zero, so the check digits stay at the last
    ' two characters of the 12-character string.
    CPF = Format(CDbl(PDV.glCommander.SoNumeros(byCampo, "")), "000000000-00")

    If Len(PDV.glCommander.SoNumeros(byCampo, "")) > 0 Then
      If Not Len(PDV.glCommander.SoNumeros(byCampo, "")) = 11 Then
        PDV.MsgBoxNovo("CPF inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
        DVCPF = False
        Exit Function
      End If
    End If

    Soma2 = 0
    Soma3 = 0
    Soma4 = 0
    Conteudo = Left$(CPF, 9)

    ' The last of the nine digits gets weight 2 and the first gets weight 10.
    For Ind = 2 To 10
      Documento = Right$(Conteudo, Ind - 1)
      Soma3 = CShort(Left$(Documento, 1))
      Soma4 = CShort(Soma3 * Ind)
      Soma2 = Soma2 + Soma4
    Next

    Diferenca = Soma2 / 11
    Diferenca = Int(Diferenca) * 11
    ' For 111444777-35 the first sum is 162, the remainder is 8 and the digit is 3.
    Digito1 = CShort(Soma2 - Diferenca)

    If Digito1 = 0 Or Digito1 = 1 Then
      Digito1 = 0
    Else
      Digito1 = CShort(11 - Digito1)
    End If

    ' Appending Digito1 gives a ten-digit base, in which Digito1 takes weight 2 and the first
    ' digit takes 11.
    Conteudo = Conteudo + CStr(Digito1)

    Soma2 = 0
    Soma3 = 0
    Soma4 = 0

    For Ind = 2 To 11
      Documento = Right$(Conteudo, Ind - 1)
      Soma3 = CShort(Left$(Documento, 1))
      Soma4 = CShort(Soma3 * Ind)
      Soma2 = Soma2 + Soma4
    Next

    Diferenca = Soma2 / 11
    Diferenca = Int(Diferenca) * 11
    ' Continuing the example, the second sum is 204, the remainder is 6 and the digit is 5, so
    ' "35" matches.
    Digito2 = CShort(Soma2 - Diferenca)

    If Digito2 = 0 Or Digito2 = 1 Then
      Digito2 = 0
    Else
      Digito2 = CShort(11 - Digito2)
    End If

    DV = CStr(Digito1) & CStr(Digito2)

    If Right$(CPF, 2) <> DV Then
      Resultado = False
      PDV.MsgBoxNovo("CPF inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
    Else
      Return True
    End If

    DVCPF = Resultado

Sai:

    Exit Function

Erro:

    PDV.MsgBoxNovo(ErrorToString(), "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
    Resume Sai

  End Function

  ''' <summary>
  ''' Returns True for an empty registration, a blank state, or a state outside RS, SC, PR, SP and
  ''' AM. byIE is ByRef and is overwritten with its digits, so the caller's variable changes.
  ''' </summary>
  Public Function ValidaInscricaoEstadual(ByRef byIE As String, ByRef byUF As String) As Boolean

    Dim Digito As Byte, Soma As Short

    ' The weights sit at indices 1 to 13 and index 0 is never used. Each state block fills only
    ' the slots its loops read.
    Dim Multiplicadores(13) As Byte
    Dim resto As Byte, digfinal As Byte
    Dim validado As Boolean

    ValidaInscricaoEstadual = False
    validado = False

    If UCase(byUF) = "SP" Then
      ' For SP, a value starting with "P" is accepted before any digits are removed.
      If Left(byIE, 1) = "P" Then
        ValidaInscricaoEstadual = True
        Exit Function

      End If

    End If

    byIE = PDV.glCommander.SoNumeros(byIE, "")


    If Trim(byIE) = "" Then
      ValidaInscricaoEstadual = True
      Exit Function
    End If


    If Trim(byUF) = "" Then
      ValidaInscricaoEstadual = True
      Exit Function
    End If

    ' RS
    If UCase(byUF) = "RS" Then
      ' RS needs 10 digits with the first three at most 467. Weights 2,9,8,7,6,5,4,3,2 apply to
      ' digits 1-9 and the result is checked against digit 10.
      validado = True
      If Len(byIE) <> 10 Then
        Exit Function
      End If
      If CDbl(Left(byIE, 3)) > 467 Then
        Exit Function
      End If
      Multiplicadores(1) = 2
      Multiplicadores(2) = 9
      Multiplicadores(3) = 8
      Multiplicadores(4) = 7
      Multiplicadores(5) = 6
      Multiplicadores(6) = 5
      Multiplicadores(7) = 4
      Multiplicadores(8) = 3
      Multiplicadores(9) = 2

      ' Primeiro digito

      For Digito = 1 To 9
        ' Soma starts at 0 because VB locals start at zero. Only one state block matches a call,
        ' so no sum carries over from another state.
        Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
      Next Digito
      ' Example: a sum of 125 leaves 125-121 = 4, so the expected digit is 7.
      resto = Soma - (Int(Soma / 11) * 11)
      digfinal = 11 - resto
      If digfinal = 10 Or digfinal = 11 Then
        digfinal = 0
      End If
      ' Remainders 0 and 1 give check digit 0, and a remainder of 10 keeps check digit 1.
      If resto > 1 Then
      Else
        digfinal = 0
      End If
      If digfinal = CDbl(Right(byIE, 1)) Then
        ValidaInscricaoEstadual = True

      End If

    End If

    'Santa Catarina
    If UCase(byUF) = "SC" Then
      ' SC needs 9 digits. Weights 9 down to 2 apply to digits 1-8 under the RS remainder rule,
      ' and the result is checked against digit 9.
      validado = True
      If Len(byIE) <> 9 Then
        Exit Function
      End If
      Multiplicadores(1) = 9
      Multiplicadores(2) = 8
      Multiplicadores(3) = 7
      Multiplicadores(4) = 6
      Multiplicadores(5) = 5
      Multiplicadores(6) = 4
      Multiplicadores(7) = 3
      Multiplicadores(8) = 2

      ' Primeiro digito

      For Digito = 1 To 8
        Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
      Next Digito
      resto = Soma - (Int(Soma / 11) * 11)
      digfinal = 11 - resto
      If digfinal = 10 Or digfinal = 11 Then
        digfinal = 0
      End If
      If resto > 1 Then
      Else
        digfinal = 0
      End If
      If digfinal = CDbl(Right(byIE, 1)) Then
        ValidaInscricaoEstadual = True

      End If

    End If

    'Parana
    If UCase(byUF) = "PR" Then
      ' PR needs 10 digits, with check digits at positions 9 and 10.
      validado = True
      If Len(byIE) <> 10 Then
        Exit Function
      End If
      Multiplicadores(1) = 3
      Multiplicadores(2) = 2
      Multiplicadores(3) = 7
      Multiplicadores(4) = 6
      Multiplicadores(5) = 5
      Multiplicadores(6) = 4
      Multiplicadores(7) = 3
      Multiplicadores(8) = 2

      ' Primeiro digito

      For Digito = 1 To 8
        Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
      Next Digito
      resto = Soma - (Int(Soma / 11) * 11)
      digfinal = 11 - resto
      If digfinal = 10 Or digfinal = 11 Then
        digfinal = 0
      End If
      If resto > 1 Then
      Else
        digfinal = 0
      End If
      ' The second digit is computed only when digit 9 matches; otherwise the result stays False.
      If digfinal = CDbl(Left(Right(byIE, 2), 1)) Then

        Multiplicadores(1) = 4
        Multiplicadores(2) = 3
        Multiplicadores(3) = 2
        Multiplicadores(4) = 7
        Multiplicadores(5) = 6
        Multiplicadores(6) = 5
        Multiplicadores(7) = 4
        Multiplicadores(8) = 3
        Multiplicadores(9) = 2

        ' Segundo digito

        Soma = 0
        ' The second sum covers digits 1-9, including the first check digit.
        For Digito = 1 To 9
          Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
        Next Digito
        resto = Soma - (Int(Soma / 11) * 11)
        digfinal = 11 - resto
        If digfinal = 10 Or digfinal = 11 Then
          digfinal = 0
        End If
        If resto > 1 Then
        Else
          digfinal = 0
        End If
        If digfinal = CDbl(Right(byIE, 1)) Then
          ValidaInscricaoEstadual = True

        End If

      End If

    End If

    'Sao Paulo
    If UCase(byUF) = "SP" Then
      ' SP needs 12 digits, with check digits at positions 9 and 12.
      validado = True
      If Len(byIE) <> 12 Then
        Exit Function
      End If
      Multiplicadores(1) = 1
      Multiplicadores(2) = 3
      Multiplicadores(3) = 4
      Multiplicadores(4) = 5
      Multiplicadores(5) = 6
      Multiplicadores(6) = 7
      Multiplicadores(7) = 8
      Multiplicadores(8) = 10

      ' Primeiro digito

      For Digito = 1 To 8
        Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
      Next Digito
      resto = Soma - (Int(Soma / 11) * 11)
      ' Only the last character of the remainder is kept, so a remainder of 10 becomes 0 and 0-9
      ' stay as they are.
      digfinal = CByte(Right(CStr(resto), 1))
      If digfinal = CDbl(Mid(byIE, 9, 1)) Then

        Multiplicadores(1) = 3
        Multiplicadores(2) = 2
        Multiplicadores(3) = 10
        Multiplicadores(4) = 9
        Multiplicadores(5) = 8
        Multiplicadores(6) = 7
        Multiplicadores(7) = 6
        Multiplicadores(8) = 5
        Multiplicadores(9) = 4
        Multiplicadores(10) = 3
        Multiplicadores(11) = 2

        ' Segundo digito

        Soma = 0
        ' Digits 1-11 get weights 3,2,10,9,8,7,6,5,4,3,2, and digit 9 is part of the sum.
        For Digito = 1 To 11
          Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
        Next Digito
        resto = Soma - (Int(Soma / 11) * 11)
        digfinal = CByte(Right(CStr(resto), 1))
        If digfinal = CDbl(Right(byIE, 1)) Then
          ValidaInscricaoEstadual = True

        End If

      End If

    End If

    'Amazonas
    If UCase(byUF) = "AM" Then
      ' AM needs 9 digits, with weights 9 down to 2 on digits 1-8.
      validado = True
      If Len(byIE) <> 9 Then
        Exit Function
      End If
      Multiplicadores(1) = 9
      Multiplicadores(2) = 8
      Multiplicadores(3) = 7
      Multiplicadores(4) = 6
      Multiplicadores(5) = 5
      Multiplicadores(6) = 4
      Multiplicadores(7) = 3
      Multiplicadores(8) = 2

      ' Primeiro digito

      For Digito = 1 To 8
        Soma = Soma + Multiplicadores(Digito) * CDbl(Mid(byIE, Digito, 1))
      Next Digito

      ' For a sum below 11 the digit is 11 minus the sum itself, so a sum of 7 gives 4. A sum of 0
      ' gives 11, which no single digit matches.
      If Soma < 11 Then
        digfinal = 11 - Soma
      Else
        resto = Soma - (Int(Soma / 11) * 11)
        If resto <= 1 Then
          digfinal = 0
        Else
          digfinal = 11 - resto
        End If
      End If
      If digfinal = CDbl(Right(byIE, 1)) Then
        ValidaInscricaoEstadual = True

      End If

    End If
    'validado nao alterado pelo if, então não conhece o estado ou não existe
    If validado = False Then
      ValidaInscricaoEstadual = True
    End If

  End Function

  ''' <summary>
  ''' Declares a native function that takes the registration and the state by value and returns
  ''' Short. A Declare with no charset keyword marshals both strings as ANSI.
  ''' </summary>
  Public Declare Function ConsisteInscricaoEstadual Lib "DllInscE32.Dll" (ByVal IE As _
                 String, ByVal UF As String) As Short
End Module
