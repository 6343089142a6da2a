''' <summary>
''' Drives a signal post with green, yellow and red lights and a siren through native functions in
''' E1_Poste01.dll, but only when the terminal setting UsarPosteIdentificacao equals 1; otherwise
''' every public routine returns at once. IniciaPoste opens the serial port named by
''' PortaSerialPoste and records that it is open. FinalizaPoste turns off all three lights and the
''' siren before closing that same port. Every native result passes through TrataRetorno, which
''' reports any non-zero code.
''' </summary>
Module PosteSelfCheckout

    ''' <summary>
    ''' Each native function returns an integer status that TrataRetorno treats as success only when
    ''' it is 0.
    ''' </summary>
    Private Declare Function AbrePortaSerial Lib "E1_Poste01.dll" (ByVal byPorta As String) As Integer
    Private Declare Function FechaPortaSerial Lib "E1_Poste01.dll" (ByVal byPorta As String) As Integer
    Private Declare Function LigaLedVerde Lib "E1_Poste01.dll" () As Integer
    Private Declare Function DesligaLedVerde Lib "E1_Poste01.dll" () As Integer
    Private Declare Function LigaLedAmarelo Lib "E1_Poste01.dll" () As Integer
    Private Declare Function DesligaLedAmarelo Lib "E1_Poste01.dll" () As Integer
    Private Declare Function LigaLedVermelho Lib "E1_Poste01.dll" () As Integer
    Private Declare Function DesligaLedVermelho Lib "E1_Poste01.dll" () As Integer
    Private Declare Function LigaSirene Lib "E1_Poste01.dll" () As Integer
    Private Declare Function DesligaSirene Lib "E1_Poste01.dll" () As Integer

    ''' <summary>
    ''' Set by IniciaPoste and cleared by FinalizaPoste, so the shutdown sequence runs only after a
    ''' start.
    ''' </summary>
    Dim fAberta As Boolean
    ''' <summary>
    ''' Holds the most recent native status, and every routine here overwrites it.
    ''' </summary>
    Dim fRet As Integer

    Public Sub IniciaPoste()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = AbrePortaSerial(PDV.glTblPDVTerminal("PortaSerialPoste"))
        TrataRetorno(fRet)
        ' TrataRetorno only shows a message, so the port is marked open whatever code
        ' AbrePortaSerial returned.
        fAberta = True

    End Sub

    Public Sub FinalizaPoste()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub
        If Not fAberta Then Exit Sub

        ' Cleared before the off commands, so a second FinalizaPoste call exits early instead of
        ' repeating them.
        fAberta = False
        PosteDesligaVerde()
        PosteDesligaAmarelo()
        PosteDesligaVermelho()
        PosteDesligarSirene()
        ' The port is closed only after the four off commands, so they are sent while it is still
        ' open.
        fRet = FechaPortaSerial(PDV.glTblPDVTerminal("PortaSerialPoste"))
        TrataRetorno(fRet)

    End Sub

    ''' <summary>
    ''' Like every light and siren routine below, this sends one native command and reports its
    ''' result without checking fAberta.
    ''' </summary>
    Public Sub PosteLigaVerde()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = LigaLedVerde()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteDesligaVerde()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = DesligaLedVerde()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteLigaAmarelo()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = LigaLedAmarelo()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteDesligaAmarelo()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = DesligaLedAmarelo()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteLigaVermelho()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = LigaLedVermelho()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteDesligaVermelho()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = DesligaLedVermelho()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteLigarSirene()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = LigaSirene()
        TrataRetorno(fRet)

    End Sub

    Public Sub PosteDesligarSirene()

        If PDV.glCommander.ValNull(PDV.glTblPDVTerminal("UsarPosteIdentificacao"), 0) <> 1 Then Exit Sub

        fRet = DesligaSirene()
        TrataRetorno(fRet)

    End Sub

    ''' <summary>
    ''' A non-zero code such as 3 shows a message containing that number; 0 shows nothing, and no
    ''' exception is raised in either case.
    ''' </summary>
    Public Sub TrataRetorno(ByVal byRet As Integer)

        If byRet <> 0 Then
            MsgBox("Problema com retorno de comando do poste: " & byRet, MsgBoxStyle.Information, "Mensagem")
        End If

    End Sub

End Module
