Imports System.IO.Ports

Public Class BalancaClass
    ''' <summary>
    ''' Public results of the latest reading: they are set only by BuscaDadosUrano and
    ''' BuscaDadosToledo8217, and the stable flag is cleared at the start of each result step.
    ''' </summary>
    Public glBalancaEstavel As Boolean
    Public glPesoBalanca As String

    ''' <summary>
    ''' Used only on the URANO path: it is set while the weight oscillates or reads zero or less,
    ''' and cleared by the next positive stable reading.
    ''' </summary>
    Private fZerouBalanca As Boolean = False

    Dim MSComm As New SerialPort

    Private fModeloBalanca As String
    Private fPortaSerialBalanca As String
    Private fPortaSerialBalancavelocidade As String
    Private fPortaSerialBalancaParidade As String
    Private fPortaSerialBalancaBitsDados As String
    Private fPortaSerialBalancaBitsParada As String
    Private fPortaSerialBalancaControleFluxo As String
    ''' <summary>
    ''' Raw digits read from the scale are divided by this value before formatting, e.g. 001250 with
    ''' a divisor of 100 gives 12.50.
    ''' </summary>
    Private fDivisor As Integer


    ''' <summary>
    ''' Stores the settings only; the port is not touched until IniciaBalanca is called.
    ''' </summary>
    Public Sub New(byModeloBalanca As String, byPortaSerialBalanca As String, byPortaSerialBalancavelocidade As String, byPortaSerialBalancaParidade As String, byPortaSerialBalancaBitsDados As String, byPortaSerialBalancaBitsParada As String, byPortaSerialBalancaControleFluxo As String, byDivisor As Integer)
        fModeloBalanca = byModeloBalanca
        fPortaSerialBalanca = byPortaSerialBalanca
        fPortaSerialBalancavelocidade = byPortaSerialBalancavelocidade
        fPortaSerialBalancaParidade = byPortaSerialBalancaParidade
        fPortaSerialBalancaBitsDados = byPortaSerialBalancaBitsDados
        fPortaSerialBalancaBitsParada = byPortaSerialBalancaBitsParada
        fPortaSerialBalancaControleFluxo = byPortaSerialBalancaControleFluxo
        fDivisor = byDivisor
    End Sub

    ''' <summary>
    ''' All four supported models share the same port-opening routine, and any other model name
    ''' leaves the port closed.
    ''' </summary>
    Public Sub IniciaBalanca()
        If fModeloBalanca = "TOLEDO 8217" Or fModeloBalanca = "URANO" Or fModeloBalanca = "FILIZOLA" Or fModeloBalanca = "BALMAK" Then
            IniciaToledo8217()
        End If
    End Sub

    ''' <summary>
    ''' byLBL is late-bound and must expose BackColor, ForeColor, BorderColor, ForeColorDisabled,
    ''' BackColordisabled, Visible and text. URANO answers are parsed by fixed positions and the
    ''' other three models by letter flags.
    ''' </summary>
    Public Sub BuscaDadosBalanca(byLBL)
        If fModeloBalanca = "TOLEDO 8217" Or fModeloBalanca = "FILIZOLA" Or fModeloBalanca = "BALMAK" Then
            BuscaDadosToledo8217(byLBL)
        End If

        If fModeloBalanca = "URANO" Then
            BuscaDadosUrano(byLBL)
        End If
    End Sub

    Public Sub FinalizaBalanca()
        If fModeloBalanca = "TOLEDO 8217" Or fModeloBalanca = "URANO" Or fModeloBalanca = "FILIZOLA" Or fModeloBalanca = "BALMAK" Then
            FinalizaToledo8217()
        End If
    End Sub

    Public Sub IniciaToledo8217()
        ' Closing first lets this method be called again to reopen the port with the same
        ' settings.
        If MSComm.IsOpen Then MSComm.Close()
        MSComm.PortName = fPortaSerialBalanca
        ' The string settings are converted implicitly, so each must hold text that converts to
        ' the property's numeric or enum value, e.g. "9600" for BaudRate.
        MSComm.BaudRate = fPortaSerialBalancavelocidade
        MSComm.Parity = fPortaSerialBalancaParidade
        MSComm.DataBits = fPortaSerialBalancaBitsDados
        MSComm.StopBits = fPortaSerialBalancaBitsParada
        MSComm.Handshake = fPortaSerialBalancaControleFluxo
        MSComm.ReadTimeout = 500
        MSComm.WriteTimeout = 500
        MSComm.Open()
    End Sub

    Public Sub FinalizaToledo8217()
        If MSComm.IsOpen Then MSComm.Close()
    End Sub

    Public Sub BuscaDadosUrano(byLBL)
        Dim vaString As String
        Dim vaErro As Double
        Dim vaResposta As String = ""


        vaErro = 2
        On Error Resume Next
        ' Sends the ASCII ENQ control character to ask the scale for a reading. ReadExisting then
        ' returns only what is already buffered at that moment.
        MSComm.Write(Chr(5))
        If Err.Number <> 0 Then
            vaErro = -1
        End If
        On Error GoTo 0

        On Error Resume Next
        vaString = MSComm.ReadExisting
        If Err.Number <> 0 Then
            vaErro = 0
        End If
        On Error GoTo 0

        ' A stable URANO frame carries "*" at character 25. This check applies only when both the
        ' write and the read succeeded.
        If vaErro = 2 AndAlso Mid(vaString, 25, 1) <> "*" Then
            vaErro = 1
        End If

        ' This check runs last and is not gated on vaErro, so a "-" at character 32 shows Negativo
        ' even after a write or read error.
        If Mid(vaString, 32, 1) = "-" Then
            vaErro = 5
        End If

        ' The label starts red and white, and only the stable case 2 turns it green.
        byLBL.BackColor = Color.Red
        byLBL.ForeColor = Color.White
        byLBL.BorderColor = Color.FromArgb(192, 0, 0)

        Select Case vaErro
            Case -1
                byLBL.text = "Erro Balança"
            Case 0
                byLBL.text = "Erro Leitura"
            Case 1
                byLBL.text = "Peso Oscilando"
                fZerouBalanca = True
            Case 2
                byLBL.text = "Peso: "
                byLBL.BackColor = Color.Lime
                byLBL.ForeColor = Color.Black
                byLBL.BorderColor = Color.Green
            Case 3
                byLBL.text = "Sobrecarga"
            Case 4
                byLBL.text = "Licença."
            Case 5
                byLBL.text = "Negativo"
        End Select

        ' The disabled colours are copied so a disabled label still shows the status colour.
        byLBL.ForeColorDisabled = byLBL.ForeColor
        byLBL.BackColordisabled = byLBL.BackColor
        byLBL.Visible = True

        glBalancaEstavel = False
        If vaErro = 2 Then
            ' The weight digits are taken from the six characters starting at position 33.
            glPesoBalanca = glCommander.SoNumeros(Mid(vaString, 33, 6), "")
            On Error Resume Next
            glPesoBalanca = Format(glPesoBalanca / fDivisor, "###0.00##")
            If Err.Number <> 0 Then
                If System.Diagnostics.Debugger.IsLogging() Then
                    ' The weight is set to zero only while a debugger is logging. Otherwise it
                    ' keeps the unformatted text.
                    glPesoBalanca = 0
                End If
            End If
            On Error GoTo 0
            byLBL.text = "Peso: " & glPesoBalanca
            If IsNumeric(glPesoBalanca) Then
                ' A stable reading counts only above zero. A zero or negative weight hides the
                ' label and sets the flag instead.
                If CDbl(glPesoBalanca) > 0 Then
                    glBalancaEstavel = True
                    If fZerouBalanca Then
                        fZerouBalanca = False
                    End If
                Else
                    fZerouBalanca = True
                    byLBL.Visible = False
                End If
            End If
        End If
    End Sub

    Public Sub BuscaDadosToledo8217(ByVal byLBL)
        Dim vaString As String
        Dim vaErro As Double
        Dim vaResposta As String = ""


        vaErro = 2
        On Error Resume Next
        MSComm.Write(Chr(5))
        If Err.Number <> 0 Then
            vaErro = -1
        End If
        On Error GoTo 0

        On Error Resume Next
        vaString = MSComm.ReadExisting
        If Err.Number <> 0 Then
            vaErro = 0
        End If
        On Error GoTo 0

        ' The three letter checks run in sequence, so the later flag wins: S (Sobrecarga) beats N
        ' (Negativo), which beats I (Peso Oscilando).
        If InStr(vaString, "I") > 0 Then
            vaErro = 1
        End If

        If InStr(vaString, "N") > 0 Then
            vaErro = 5
        End If

        If InStr(vaString, "S") > 0 Then
            vaErro = 3
        End If

        byLBL.BackColor = Color.Red
        byLBL.ForeColor = Color.White
        byLBL.BorderColor = Color.FromArgb(192, 0, 0)

        Select Case vaErro
            Case -1
                byLBL.text = "Erro Balança"
            Case 0
                byLBL.text = "Erro Leitura"
            Case 1
                byLBL.text = "Peso Oscilando"
            Case 2

                byLBL.text = "Peso: "
                byLBL.BackColor = Color.Lime
                byLBL.ForeColor = Color.Black
                byLBL.BorderColor = Color.Green
            Case 3
                byLBL.text = "Sobrecarga"
            Case 4
                byLBL.text = "Licença."
            Case 5
                byLBL.text = "Negativo"
            Case Else
        End Select

        byLBL.ForeColorDisabled = byLBL.ForeColor
        byLBL.BackColordisabled = byLBL.BackColor
        byLBL.Visible = True

        glBalancaEstavel = False
        If vaErro = 2 Then
            ' Only the text before the first carriage return is passed to glCommander.SoNumeros.
            glPesoBalanca = glCommander.SoNumeros(Split(vaString, vbCr)(0), "")
            On Error Resume Next
            glPesoBalanca = Format(glPesoBalanca / fDivisor, "###0.00##")
            If Err.Number <> 0 Then
                If System.Diagnostics.Debugger.IsLogging() Then
                End If
                ' The error handler is switched off before the label is repainted, so failures in
                ' these assignments are not silenced.
                On Error GoTo 0
                glPesoBalanca = ""
                byLBL.text = "Erro Leitura"
                byLBL.BackColor = Color.Red
                byLBL.ForeColor = Color.White
                byLBL.BorderColor = Color.FromArgb(192, 0, 0)
                byLBL.ForeColorDisabled = byLBL.ForeColor
                byLBL.BackColordisabled = byLBL.BackColor
                ' Leaving here keeps glBalancaEstavel False and glPesoBalanca empty after a failed
                ' conversion.
                Exit Sub
            End If
            On Error GoTo 0
            byLBL.text = "Peso: " & glPesoBalanca
            If IsNumeric(glPesoBalanca) Then
                ' Unlike the URANO path, any numeric weight is marked stable here, zero included.
                glBalancaEstavel = True
            End If
        End If

    End Sub

End Class
