''' <summary>
''' Reads weight from serial scales for a regular checkout and a separate self-checkout, picking the
''' reader by the model names stored in PDV.glTblPDVTerminal. The Inicia routines configure and open
''' a port, BuscaDadosBalanca runs one poll and paints a status label, and the Finaliza routines
''' stop the caller's timer and close the port, so a port must be opened before it is polled. Each
''' poll writes a one-byte request, parses whatever reply is already buffered, and stores the weight
''' as a formatted string in glPesoBalanca or glPesoBalancaSelfCheckoutX, with a matching stable
''' flag. Both checkouts share the fZerouBalanca flag.
''' </summary>
Module Balanca

    ''' <summary>
    ''' True only after a poll of the regular scale ends in status 2 with a weight above zero; every
    ''' regular poll sets it back to False before parsing.
    ''' </summary>
    Public glBalancaEstavel As Boolean
    ''' <summary>
    ''' Self-checkout counterpart of glBalancaEstavel, set by the Toledo reader's self-checkout
    ''' branch or copied back by the Urano wrapper.
    ''' </summary>
    Public glBalancaEstavelSelfCheckoutX As Boolean
    ''' <summary>
    ''' Set when a poll sees oscillation or a weight of zero or less, and cleared by the next
    ''' positive weight. Both checkouts use this one flag, and the Urano self-checkout wrapper does
    ''' not save or restore it.
    ''' </summary>
    Private fZerouBalanca As Boolean = False
    ''' <summary>
    ''' The regular checkout reads through MSComm and the self-checkout through MSCommSelfCheckout.
    ''' The Urano readers use MSComm, which points at MSCommSelfCheckout during a self-checkout read.
    ''' </summary>
    Dim MSComm As New IO.Ports.SerialPort
    ''' <summary>
    ''' Configured only from the columns ending in SelfCheckout and opened by
    ''' IniciaToledo8217SelfCheckoutX.
    ''' </summary>
    Dim MSCommSelfCheckout As New IO.Ports.SerialPort
    ''' <summary>
    ''' Last regular weight as text in the "###0.00##" format, for example "1.25". It keeps its
    ''' previous value when a poll ends in an error status, because readers assign it only on status
    ''' 2.
    ''' </summary>
    Public glPesoBalanca As String
    Public glPesoBalancaSelfCheckoutX As String
    ''' <summary>
    ''' For a model not in this list, the port stays closed and the timer is not enabled. All listed
    ''' models share the same port setup.
    ''' </summary>
    Public Sub IniciaBalanca(byTimer, byForm)

        If PDV.glTblPDVTerminal("BALANCAMODELO") = "TOLEDO 8217" Or
            PDV.glTblPDVTerminal("BALANCAMODELO") = "URANO" Or
            PDV.glTblPDVTerminal("BALANCAMODELO") = "URANO USE-P2" Or
            PDV.glTblPDVTerminal("BALANCAMODELO") = "FILIZOLA" Or
            PDV.glTblPDVTerminal("BALANCAMODELO") = "BALMAK" Then

            IniciaToledo8217(byTimer, byForm)

        End If

    End Sub

    ''' <summary>
    ''' This checks BALANCAMODELOSelfCheckout, as reading and closing for the self-checkout do.
    ''' </summary>
    Public Sub IniciaBalancaSelfCheckoutX()
        ' "" is passed to ValNull as the fallback. An empty model matches none of the names, so no
        ' port is opened.
        Dim Modelo As String = PDV.glCommander.ValNull(PDV.glTblPDVTerminal("BALANCAMODELOSelfCheckout"), "")

        If Modelo = "TOLEDO 8217" Or
            Modelo = "URANO" Or
            Modelo = "URANO USE-P2" Or
            Modelo = "URANO USE-P2" Or
            Modelo = "FILIZOLA" Or
            Modelo = "BALMAK" Then

            IniciaToledo8217SelfCheckoutX()

        End If

    End Sub

    ''' <summary>
    ''' Runs one poll by model. A model matching none of the names leaves the label and the weights
    ''' untouched. Toledo, Filizola and Balmak share one reader that picks its port from
    ''' bySelfCheckout. The Urano readers know only MSComm, so a self-checkout poll goes through the
    ''' swapping wrapper.
    ''' </summary>
    Public Sub BuscaDadosBalanca(byLBL As Object, Optional byDivisor As Integer = 1, Optional bySelfCheckout As Boolean = False)
        Dim Modelo As String

        If bySelfCheckout = False Then
            Modelo = PDV.glTblPDVTerminal("BALANCAMODELO")
        Else
            Modelo = PDV.glCommander.ValNull(PDV.glTblPDVTerminal("BALANCAMODELOSelfCheckout"), "")
        End If


        If Modelo = "TOLEDO 8217" Or
            Modelo = "FILIZOLA" Or
            Modelo = "BALMAK" Then

            BuscaDadosToledo8217(byLBL, byDivisor, bySelfCheckout)

        End If

        If Modelo = "URANO" Then

            If bySelfCheckout = True Then
                BuscaDadosUranoSelfCheckoutX(byLBL, byDivisor, False)
            Else
                BuscaDadosUrano(byLBL, byDivisor)
            End If

        End If

        If Modelo = "URANO USE-P2" Then

            If bySelfCheckout = True Then
                BuscaDadosUranoSelfCheckoutX(byLBL, byDivisor, True)
            Else
                BuscaDadosUranoUseP2(byLBL, byDivisor)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs a Urano reader against the self-checkout port by pointing MSComm at MSCommSelfCheckout
    ''' for the duration of the call. Results are copied into the self-checkout globals only if the
    ''' reader returns normally. Finally then restores the regular port, weight and stable flag even
    ''' if the reader throws, so a self-checkout poll leaves the regular checkout's values as they
    ''' were.
    ''' </summary>
    Private Sub BuscaDadosUranoSelfCheckoutX(byLBL As Object, byDivisor As Integer, byUseP2 As Boolean)
        Dim mPorta As IO.Ports.SerialPort = MSComm
        Dim mPesoAnterior As String = glPesoBalanca
        Dim mEstavelAnterior As Boolean = glBalancaEstavel

        MSComm = MSCommSelfCheckout
        ' The self-checkout weight is loaded here because the readers assign glPesoBalanca only on
        ' status 2. After an error status, the value copied back is therefore the self-checkout's
        ' previous weight, not the regular one.
        glPesoBalanca = glPesoBalancaSelfCheckoutX
        Try
            If byUseP2 Then
                BuscaDadosUranoUseP2(byLBL, byDivisor)
            Else
                BuscaDadosUrano(byLBL, byDivisor)
            End If
            glPesoBalancaSelfCheckoutX = glPesoBalanca
            glBalancaEstavelSelfCheckoutX = glBalancaEstavel
        Finally
            MSComm = mPorta
            glPesoBalanca = mPesoAnterior
            glBalancaEstavel = mEstavelAnterior
        End Try
    End Sub

    ''' <summary>
    ''' Only the routine for the checkout's own model runs. For an unlisted model the timer is left
    ''' as it is.
    ''' </summary>
    Public Sub FinalizaBalanca(byTimer, byForm, Optional bySelfCheckout = False)
        Dim Modelo As String

        If bySelfCheckout = False Then
            Modelo = PDV.glTblPDVTerminal("BALANCAMODELO")
        Else
            Modelo = PDV.glCommander.ValNull(PDV.glTblPDVTerminal("BALANCAMODELOSelfCheckout"), "")
        End If

        If Modelo = "TOLEDO 8217" Or
            Modelo = "URANO" Or
            Modelo = "URANO USE-P2" Or
            Modelo = "FILIZOLA" Or
            Modelo = "BALMAK" Then
            FinalizaToledo8217(byTimer, byForm, bySelfCheckout)
        End If

    End Sub

    ''' <summary>
    ''' Reconfigures the regular port from the terminal settings and then enables the caller's
    ''' timer. Stored values are converted late-bound to the port's property types. If a value can't
    ''' be converted, or the port fails to open, the exception goes to the caller before the timer
    ''' is enabled.
    ''' </summary>
    Public Sub IniciaToledo8217(byTimer, byForm)

        ' SerialPort rejects a new PortName while the port is open, so it is closed first. This
        ' also lets the routine run again to apply changed settings.
        If MSComm.IsOpen Then
            MSComm.Close()
        End If

        MSComm.PortName = PDV.glTblPDVTerminal("PortaSerialBalanca")
        MSComm.BaudRate = PDV.glTblPDVTerminal("PortaSerialBalancavelocidade")
        MSComm.Parity = PDV.glTblPDVTerminal("PortaSerialBalancaParidade")
        MSComm.DataBits = PDV.glTblPDVTerminal("PortaSerialBalancaBitsDados")
        MSComm.StopBits = PDV.glTblPDVTerminal("PortaSerialBalancaBitsParada")
        MSComm.Handshake = PDV.glTblPDVTerminal("PortaSerialBalancaControleFluxo")
        ' These timeouts bound Write. ReadExisting in the readers does not wait; it returns
        ' whatever is already buffered.
        MSComm.ReadTimeout = 500
        MSComm.WriteTimeout = 500

        MSComm.Open()

        byTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Same setup as IniciaToledo8217 but for the self-checkout columns. It takes no timer, so
    ''' polling the self-checkout is left to the caller.
    ''' </summary>
    Public Sub IniciaToledo8217SelfCheckoutX()

        If MSCommSelfCheckout.IsOpen Then
            MSCommSelfCheckout.Close()
        End If

        ' Configure the serial port.
        MSCommSelfCheckout.PortName = PDV.glTblPDVTerminal("PortaSerialBalancaSelfCheckout")
        MSCommSelfCheckout.BaudRate = PDV.glTblPDVTerminal("PortaSerialBalancavelocidadeSelfCheckout")
        MSCommSelfCheckout.Parity = PDV.glTblPDVTerminal("PortaSerialBalancaParidadeSelfCheckout")
        MSCommSelfCheckout.DataBits = PDV.glTblPDVTerminal("PortaSerialBalancaBitsDadosSelfCheckout")
        MSCommSelfCheckout.StopBits = PDV.glTblPDVTerminal("PortaSerialBalancaBitsParadaSelfCheckout")
        MSCommSelfCheckout.Handshake = PDV.glTblPDVTerminal("PortaSerialBalancaControleFluxoSelfCheckout")
        MSCommSelfCheckout.ReadTimeout = 500
        MSCommSelfCheckout.WriteTimeout = 500

        MSCommSelfCheckout.Open()


    End Sub

    ''' <summary>
    ''' The timer is disabled in both modes, but only the port chosen by bySelfCheckout is closed.
    ''' The IsOpen checks make a second call harmless.
    ''' </summary>
    Public Sub FinalizaToledo8217(byTimer, byForm, Optional bySelfCheckout = False)


        byTimer.Enabled = False

        If bySelfCheckout = False Then
            If MSComm.IsOpen Then
                MSComm.Close()
            End If
        Else
            If MSCommSelfCheckout.IsOpen Then
                MSCommSelfCheckout.Close()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Polls a Urano scale on MSComm and maps the result to a status: -1 for a failed write, 0 for
    ''' a failed read, 1 when character 25 is not "*", 5 when character 32 is "-", and otherwise 2.
    ''' On status 2 the weight digits come from characters 33 to 38. Example: "001250" with
    ''' byDivisor 1000 gives "1.25"; with byDivisor 1 it gives "1250.00".
    ''' </summary>
    Public Sub BuscaDadosUrano(byLBL As Object, Optional byDivisor As Integer = 1)
        Dim cRetorno As String = ""
        Dim mRetorno As String
        Dim iRetorno As Double
        Dim mPeso As String


        iRetorno = 2
        On Error Resume Next
        ' Chr(5) is sent as the request byte. Under On Error Resume Next, a port exception becomes
        ' status -1 instead of being thrown.
        MSComm.Write(Chr(5))
        If Err.Number <> 0 Then
            iRetorno = -1
        End If
        On Error GoTo 0

        On Error Resume Next
        ' ReadExisting returns only bytes already received, so the frame parsed here may answer an
        ' earlier request. Repeated polling keeps the shown weight current.
        mRetorno = MSComm.ReadExisting

        If Err.Number <> 0 Then
            iRetorno = 0
        End If
        On Error GoTo 0

        ' These frame checks run after the error checks. The oscillation check is skipped after a
        ' failed write or read, so an empty reply keeps status -1 or 0.
        If iRetorno > 0 And Mid(mRetorno, 25, 1) <> "*" Then
            iRetorno = 1
        End If

        ' This check is not guarded by the status. A "-" at character 32 gives status 5 even after
        ' a failed write.
        If Mid(mRetorno, 32, 1) = "-" Then
            iRetorno = 5
        End If

        ' Red on white is the look for every status except 2, which turns the label green. The
        ' disabled colors are then copied so a disabled label looks the same.
        byLBL.BackColor = System.Drawing.Color.Red
        byLBL.ForeColor = System.Drawing.Color.White
        byLBL.BorderColor = System.Drawing.Color.FromArgb(&HC0, 0, 0)
        Select Case iRetorno
            Case -1
                byLBL.text = "Erro Balança"
            Case 0
                byLBL.text = "Erro Leitura"
            Case 1
                byLBL.text = "Peso Oscilando"
                fZerouBalanca = True
            Case 2
                byLBL.text = "Peso: "
                byLBL.BackColor = System.Drawing.Color.Lime
                byLBL.ForeColor = System.Drawing.Color.Black
                byLBL.BorderColor = System.Drawing.Color.Green
            Case 3
                byLBL.text = "Sobrecarga"
            Case 4
                byLBL.text = "Licença."
            Case 5
                byLBL.text = "Negativo"
        End Select

        byLBL.ForeColorDisabled = byLBL.ForeColor
        byLBL.BackColordisabled = byLBL.BackColor
        byLBL.Visible = True

        ' Cleared before parsing, so only a positive weight from this poll can set it.
        glBalancaEstavel = False

        If iRetorno = 2 Then
            glPesoBalanca = PDV.glCommander.SoNumeros(Mid(mRetorno, 33, 6))
            On Error Resume Next
            ' If the conversion fails, Resume Next skips this assignment and glPesoBalanca keeps
            ' the unconverted digits, which IsNumeric then checks. The format keeps two to four
            ' decimals: 0.5 gives "0.50" and 1.23456 gives "1.2346".
            glPesoBalanca = Format(CDbl(glPesoBalanca) / byDivisor, "###0.00##")

            If Err.Number <> 0 Then
                If Debugger.IsLogging() Then
                    glPesoBalanca = 0
                End If
            End If
            On Error GoTo 0


            byLBL.text = "Peso: " & glPesoBalanca

            If IsNumeric(glPesoBalanca) Then
                ' A weight of zero or less hides the label and sets fZerouBalanca. The label is
                ' made visible again at the start of the next poll's painting.
                If CDbl(glPesoBalanca) > 0 Then
                    glBalancaEstavel = True
                    If fZerouBalanca = True Then
                        fZerouBalanca = False
                    End If
                Else
                    fZerouBalanca = True
                    byLBL.Visible = False
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as BuscaDadosUrano, but for the USE-P2 frame, whose weight digits are characters
    ''' 18 to 24. There is no oscillation or sign check, so any poll whose write and read both
    ''' succeed is treated as status 2.
    ''' </summary>
    Public Sub BuscaDadosUranoUseP2(byLBL As Object, Optional byDivisor As Integer = 1)
        Dim cRetorno As String = ""
        Dim mRetorno As String = ""
        Dim iRetorno As Double
        Dim mPeso As String
        ' lLog starts as False and is never changed, so none of the GravarLog traces in this
        ' routine run.
        Dim lLog As Boolean = False

        If lLog Then
            PDV.glCommander.GravarLog("BuscaDadosUranoUseP2 - 1")
        End If
        iRetorno = 2
        On Error Resume Next
        MSComm.Write(Chr(5))
        If Err.Number <> 0 Then
            iRetorno = -1
        End If
        On Error GoTo 0
        If lLog Then
            PDV.glCommander.GravarLog("BuscaDadosUranoUseP2 - 2")
        End If
        On Error Resume Next
        mRetorno = MSComm.ReadExisting

        If Err.Number <> 0 Then
            iRetorno = 0
        End If
        On Error GoTo 0
        If lLog Then
            PDV.glCommander.GravarLog("BuscaDadosUranoUseP2 - 3 - ret " & iRetorno)
        End If
        byLBL.BackColor = System.Drawing.Color.Red
        byLBL.ForeColor = System.Drawing.Color.White
        byLBL.BorderColor = System.Drawing.Color.FromArgb(&HC0, 0, 0)
        ' Only -1, 0 and 2 can occur here, so only these cases are listed.
        Select Case iRetorno
            Case -1
                byLBL.text = "Erro Balança"
            Case 0
                byLBL.text = "Erro Leitura"
            Case 2
                byLBL.text = "Peso: "
                byLBL.BackColor = System.Drawing.Color.Lime
                byLBL.ForeColor = System.Drawing.Color.Black
                byLBL.BorderColor = System.Drawing.Color.Green
        End Select

        byLBL.ForeColorDisabled = byLBL.ForeColor
        byLBL.BackColordisabled = byLBL.BackColor
        byLBL.Visible = True

        glBalancaEstavel = False

        If iRetorno = 2 Then
            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2 - 4")
            End If

            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:" & mRetorno)
            End If

            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2Mid:" & Mid(mRetorno, 18, 7))
            End If
            ' Example: characters 18 to 24 reading "0001500" with byDivisor 1000 give "1.50".
            glPesoBalanca = PDV.glCommander.SoNumeros(Mid(mRetorno, 18, 7))
            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:glPesoBalanca:" & glPesoBalanca)
            End If
            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:byDivisor:" & byDivisor)
            End If
            On Error Resume Next
            glPesoBalanca = Format(CDbl(glPesoBalanca) / byDivisor, "###0.00##")
            If lLog Then
                PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:glPesoBalanca2:" & glPesoBalanca)
            End If
            If Err.Number <> 0 Then
                If lLog Then
                    PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:" & Err.Description)
                End If
                If Debugger.IsLogging() Then
                    glPesoBalanca = 0
                End If
            End If
            On Error GoTo 0


            byLBL.text = "Peso: " & glPesoBalanca

            If IsNumeric(glPesoBalanca) Then
                If lLog Then
                    PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:4.1")
                End If
                If CDbl(glPesoBalanca) > 0 Then
                    If lLog Then
                        PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:4.2")
                    End If
                    glBalancaEstavel = True
                    If fZerouBalanca = True Then
                        If lLog Then
                            PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:4.3")
                        End If
                        fZerouBalanca = False
                    End If
                Else
                    If lLog Then
                        PDV.glCommander.GravarLog("BuscaDadosUranoUseP2:4.4")
                    End If
                    fZerouBalanca = True
                    byLBL.Visible = False
                End If
            End If
        End If
        If lLog Then
            PDV.glCommander.GravarLog("BuscaDadosUranoUseP2 - 5")
        End If

    End Sub

    ''' <summary>
    ''' Polls a Toledo 8217, Filizola or Balmak scale on the port chosen by bySelfCheckout. The
    ''' status comes from letters anywhere in the reply: "I" gives 1, "N" gives 5 and "S" gives 3,
    ''' otherwise 2. Later checks win, so a reply holding both "I" and "S" shows "Sobrecarga". On
    ''' status 2, the digits before the first carriage return, divided by byDivisor, become that
    ''' checkout's weight.
    ''' </summary>
    Public Sub BuscaDadosToledo8217(byLBL As Object, Optional byDivisor As Integer = 1, Optional bySelfCheckout As Boolean = False)
        Dim cRetorno As String = ""
        Dim mRetorno As String = ""
        Dim iRetorno As Double
        Dim mPeso As String

        iRetorno = 2
        On Error Resume Next

        If bySelfCheckout = True Then
            MSCommSelfCheckout.Write(Chr(5))
        Else
            MSComm.Write(Chr(5))
        End If

        If Err.Number <> 0 Then
            iRetorno = -1
        End If

        On Error GoTo 0

        On Error Resume Next
        If bySelfCheckout = True Then
            mRetorno = MSCommSelfCheckout.ReadExisting
        Else
            mRetorno = MSComm.ReadExisting
        End If

        If Err.Number <> 0 Then
            iRetorno = 0
        End If

        On Error GoTo 0

        ' These letter checks also run after a failed write. A reply containing one of the letters
        ' then replaces status -1.
        If InStr(mRetorno, "I") > 0 Then
            iRetorno = 1
        End If

        If InStr(mRetorno, "N") > 0 Then
            iRetorno = 5
        End If

        If InStr(mRetorno, "S") > 0 Then
            iRetorno = 3
        End If

        byLBL.BackColor = System.Drawing.Color.Red
        byLBL.ForeColor = System.Drawing.Color.White
        byLBL.BorderColor = System.Drawing.Color.FromArgb(&HC0, 0, 0)
        Select Case iRetorno
            Case -1
                byLBL.text = "Erro Balança"
            Case 0
                byLBL.text = "Erro Leitura"
            Case 1
                byLBL.text = "Peso Oscilando"
                fZerouBalanca = True
            Case 2
                byLBL.text = "Peso: "
                byLBL.BackColor = System.Drawing.Color.Lime
                byLBL.ForeColor = System.Drawing.Color.Black
                byLBL.BorderColor = System.Drawing.Color.Green
            Case 3
                byLBL.text = "Sobrecarga"
            Case 4
                byLBL.text = "Licença."
            Case 5
                byLBL.text = "Negativo"
        End Select


        byLBL.ForeColorDisabled = byLBL.ForeColor
        byLBL.BackColordisabled = byLBL.BackColor
        byLBL.Visible = True

        ' Only the polled checkout's stable flag is reset; the other checkout's flag keeps its
        ' last value.
        If bySelfCheckout = True Then
            glBalancaEstavelSelfCheckoutX = False
        Else
            glBalancaEstavel = False
        End If


        If iRetorno = 2 Then
            If bySelfCheckout = True Then
                ' The self-checkout path takes the digits before the first CR, as the regular path does.
                glPesoBalancaSelfCheckoutX = PDV.glCommander.SoNumeros(Split(mRetorno, vbCr)(0))
                On Error Resume Next
                ' If the conversion fails, the assignment is skipped and
                ' glPesoBalancaSelfCheckoutX keeps the unconverted digits for the IsNumeric check
                ' below.
                glPesoBalancaSelfCheckoutX = Format(CDbl(glPesoBalancaSelfCheckoutX) / byDivisor, "###0.00##")

                If Err.Number <> 0 Then
                    If Debugger.IsLogging() Then
                    End If
                End If
                On Error GoTo 0


                byLBL.text = "Peso: " & glPesoBalancaSelfCheckoutX

                ' If the weight is not numeric, the label keeps its status-2 colors and the stable
                ' flag stays False.
                If IsNumeric(glPesoBalancaSelfCheckoutX) Then
                    If CDbl(glPesoBalancaSelfCheckoutX) > 0 Then
                        glBalancaEstavelSelfCheckoutX = True
                        If fZerouBalanca = True Then
                            fZerouBalanca = False
                        End If
                    Else
                        fZerouBalanca = True
                        byLBL.Visible = False
                    End If
                End If
            Else
                Dim mAux() As String
                Dim mPeso2 As String


                ' With a carriage return present, only the text before the first one is parsed;
                ' otherwise the whole reply is used. A reply "001250" followed by a carriage
                ' return, with byDivisor 1000, gives "1.25".
                If InStr(mRetorno, vbCr) <> 0 Then
                    mAux = Split(mRetorno, vbCr)
                    mPeso2 = PDV.glCommander.SoNumeros(mAux(0))
                Else
                    mPeso2 = PDV.glCommander.SoNumeros(mRetorno)
                End If
                ' Tracing to the log happens only while PDV.glCodigoOperador is 0.
                If PDV.glCodigoOperador = 0 Then
                    PDV.glCommander.GravarLog("mRetorno:" & mRetorno & "      byDivisor:" & byDivisor & "     mPeso:" & mPeso2)
                End If
                On Error Resume Next
                mPeso2 = Format(CDbl(mPeso2) / byDivisor, "###0.00##")
                If Err.Number <> 0 Then
                    If Debugger.IsLogging() Then
                        mPeso2 = 0
                    End If
                    If PDV.glCodigoOperador = 0 Then
                        PDV.glCommander.GravarLog(Err.Description)
                    End If
                End If
                ' Assigned after the error check, so glPesoBalanca receives either the formatted
                ' weight or, after a failed conversion, the unconverted digits.
                glPesoBalanca = mPeso2

                On Error GoTo 0
                If PDV.glCodigoOperador = 0 Then
                    PDV.glCommander.GravarLog(" depois glPesoBalanca:" & glPesoBalanca & "      byDivisor:" & byDivisor & "     mPeso:" & mPeso2)
                End If
                byLBL.text = "Peso: " & glPesoBalanca

                If IsNumeric(glPesoBalanca) Then
                    If CDbl(glPesoBalanca) > 0 Then
                        glBalancaEstavel = True
                        If fZerouBalanca = True Then
                            fZerouBalanca = False
                        End If
                    Else
                        fZerouBalanca = True
                        byLBL.Visible = False
                    End If
                Else
                    ' A weight that IsNumeric rejects repaints the label in the error colors with
                    ' "Erro Leitura", replacing the green status-2 look set earlier.
                    byLBL.text = "Erro Leitura"
                    byLBL.BackColor = System.Drawing.Color.Red
                    byLBL.ForeColor = System.Drawing.Color.White
                    byLBL.BorderColor = System.Drawing.Color.FromArgb(&HC0, 0, 0)
                    byLBL.ForeColorDisabled = byLBL.ForeColor
                    byLBL.BackColordisabled = byLBL.BackColor
                End If
            End If
        End If

    End Sub

End Module
