Imports System.IO.Ports

''' <summary>
''' The terminal's serial barcode reader (PDVTerminal.PortaSerialLeitor*). What the port
''' receives is kept until BuscaDadosLeitor takes it; the timers of frmLogin and the sale screen
''' poll it.
''' </summary>
Module LeitorSerial

    Private fPorta As New SerialPort
    Private fBuffer As String = ""

    Public Function IniciaLeitor() As Boolean
        Try
            FinalizaLeitor()
            fPorta.PortName = glTblPDVTerminal("PortaSerialLeitor")
            fPorta.BaudRate = glTblPDVTerminal("PortaSerialLeitorVelocidade")
            fPorta.Parity = glTblPDVTerminal("PortaSerialLeitorParidade")
            fPorta.DataBits = glTblPDVTerminal("PortaSerialLeitorBitsDados")
            fPorta.StopBits = glTblPDVTerminal("PortaSerialLeitorBitsParada")
            fPorta.Handshake = glTblPDVTerminal("PortaSerialLeitorControleFluxo")
            fPorta.Open()
            Return True
        Catch ex As Exception
            glCommander.GravarLog("LeitorSerial.IniciaLeitor: " & ex.Message)
            Return False
        End Try
    End Function

    Public Sub FinalizaLeitor()
        If fPorta.IsOpen Then fPorta.Close()
        fBuffer = ""
    End Sub

    ''' <summary>
    ''' Returns the code read since the last call, without its line end, or "" when nothing was
    ''' read or the line is not complete yet.
    ''' </summary>
    Public Function BuscaDadosLeitor() As String
        If fPorta.IsOpen Then
            Try
                fBuffer &= fPorta.ReadExisting()
            Catch ex As Exception
                glCommander.GravarLog("LeitorSerial.BuscaDadosLeitor: " & ex.Message)
            End Try
        End If
        If Not (fBuffer.EndsWith(vbCr) Or fBuffer.EndsWith(vbLf)) Then Return ""
        BuscaDadosLeitor = fBuffer.Replace(vbCr, "").Replace(vbLf, "")
        fBuffer = ""
    End Function

End Module
