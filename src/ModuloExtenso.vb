''' <summary>
''' Spells out a positive amount of up to 9,999,999.99 as Portuguese words in reais and centavos. It
''' splits the amount into three-digit groups, spells each group with hundreds, tens and units
''' tables, and then joins the groups with their scale words.
''' </summary>
Module ModuloExtenso

    Function Extenso(nValor As Double) As String

        Dim strValor As String, strMontante As String, strExtenso As String, i As Integer, c As Integer

        Extenso = ""

        ' Out-of-range or non-positive input returns an empty string.
        If IsDBNull(nValor) Or nValor <= 0 Or nValor > 9999999.99 Then Exit Function

        Dim nPartesDoValor(4) As String
        Dim sParteDoExtenso(4) As String
        ' Index n holds the word for n (1 to 19), and every word ends with a space so the parts
        ' can be joined directly.
        Dim server(19) As String
        Dim dezena(9) As String
        Dim centena(9) As String

        server(1) = "um "
        server(2) = "dois "
        server(3) = "tres "
        server(4) = "quatro "
        server(5) = "cinco "
        server(6) = "seis "
        server(7) = "sete "
        server(8) = "oito "
        server(9) = "nove "
        server(10) = "dez "
        server(11) = "onze "
        server(12) = "doze "
        server(13) = "treze "
        server(14) = "quatorze "
        server(15) = "quinze "
        server(16) = "dezesseis "
        server(17) = "dezessete "
        server(18) = "dezoito "
        server(19) = "dezenove "

        dezena(1) = "dez "
        dezena(2) = "vinte "
        dezena(3) = "trinta "
        dezena(4) = "quarenta "
        dezena(5) = "cinquenta "
        dezena(6) = "sessenta "
        dezena(7) = "setenta "
        dezena(8) = "oitenta "
        dezena(9) = "noventa "

        centena(1) = "cento "
        centena(2) = "duzentos "
        centena(3) = "trezentos "
        centena(4) = "quatrocentos "
        centena(5) = "quinhentos "
        centena(6) = "seiscentos "
        centena(7) = "setecentos "
        centena(8) = "oitocentos "
        centena(9) = "novecentos "

        ' The pattern gives ten integer digits, a separator and two decimals, so 1234.5 becomes
        ' "0000001234.50".
        strValor = Format(nValor, "0000000000.00")

        ' Groups skip the first digit and take millions, thousands and units, so 1234.5 yields
        ' "000", "001", "234".
        nPartesDoValor(1) = Mid(strValor, 2, 3)
        nPartesDoValor(2) = Mid(strValor, 5, 3)
        nPartesDoValor(3) = Mid(strValor, 8, 3)
        ' The two cent digits get a leading zero so they fit the same three-digit logic.
        nPartesDoValor(4) = "0" & Mid(strValor, 12, 2)

        For i = 1 To 4
            strMontante = nPartesDoValor(i)
            ' c picks the highest nonzero place: 1 for units, 2 for tens, 3 for hundreds.
            Select Case Val(strMontante)
                Case Is < 10
                    c = 1
                Case Is < 100
                    c = 2
                Case Is < 1000
                    c = 3
            End Select
            ' Lowering c falls through to the next place; for "345" this builds "trezentos e
            ' quarenta e cinco ".
            If c = 3 Then
                If Right(strMontante, 2) <> "00" Then
                    sParteDoExtenso(i) = sParteDoExtenso(i) & centena(CInt(Left(strMontante, 1))) & "e "
                    c = 2
                Else
                    ' An exact hundred uses "cem" for 100 and the table word otherwise.
                    sParteDoExtenso(i) = sParteDoExtenso(i) & IIf(Left(strMontante, 1) = "1", "cem ", centena(CInt(Left(strMontante, 1))))
                End If
            End If
            If c = 2 Then
                ' Values 10 to 19 are single words and end the group.
                If Val(Right(strMontante, 2)) < 20 Then
                    sParteDoExtenso(i) = sParteDoExtenso(i) & server(CInt(Right(strMontante, 2)))
                Else
                    sParteDoExtenso(i) = sParteDoExtenso(i) & dezena(CInt(Mid(strMontante, 2, 1)))
                    If Right(strMontante, 1) <> "0" Then
                        sParteDoExtenso(i) = sParteDoExtenso(i) & "e "
                        c = 1
                    End If
                End If
            End If
            ' For a zero group this appends server(0), which is never set, so the group stays
            ' empty.
            If c = 1 Then
                sParteDoExtenso(i) = sParteDoExtenso(i) & server(CInt(Right(strMontante, 1)))
            End If
        Next

        ' An amount under one real is spelled in centavos only.
        If Val(nPartesDoValor(1) & nPartesDoValor(2) & nPartesDoValor(3)) = 0 And (Val(nPartesDoValor(4)) <> 0) Then
            strExtenso = sParteDoExtenso(4) & IIf(Val(nPartesDoValor(4)) = 1, "centavo", "centavos")
        Else
            strExtenso = ""
            strExtenso = strExtenso & IIf(Val(nPartesDoValor(1)) <> 0, sParteDoExtenso(1) & IIf(Val(nPartesDoValor(1)) > 1, "milhoes ", "milhao "), "")
            ' Whole millions take "de", as in "dois milhoes de reais".
            If (Val(nPartesDoValor(2) & nPartesDoValor(3)) = 0) Then
                strExtenso = strExtenso & "de "
            Else
                strExtenso = strExtenso & IIf(Val(nPartesDoValor(2)) <> 0, sParteDoExtenso(2) & "mil ", "")
            End If
            ' The singular "real" is used only when the whole integer part equals 1.
            strExtenso = strExtenso & sParteDoExtenso(3) & IIf(Val(nPartesDoValor(1) & nPartesDoValor(2) & nPartesDoValor(3)) = 1, "real ", "reais ")
            strExtenso = strExtenso & IIf(Val(nPartesDoValor(4)) <> 0, "e " & sParteDoExtenso(4) & IIf(Val(nPartesDoValor(4)) = 1, "centavo", "centavos"), "")
        End If

        Extenso = strExtenso

    End Function

End Module
