' Stand-in for the maker's WhatsApp order-status sender: only the members CaldaRio calls.
Imports System.IO
Imports System.Threading.Tasks

Namespace EnvioWhatsApp

    ''' <summary>Sends the status of a delivery order; here the message goes to .\outbox\whatsapp.txt.</summary>
    Public Class EnvioStatusPedido
        Private Shared ReadOnly _trava As New Object
        Private ReadOnly _comanda As Double
        Private ReadOnly _commander As Object

        Public Sub New(comanda As Double, commander As Object)
            _comanda = comanda
            _commander = commander
        End Sub

        Public Async Function EnviarMensagem() As Task
            Dim operador As String = ""
            Dim cmd = TryCast(_commander, CentralCompumate.Net.Commander)
            If cmd IsNot Nothing Then operador = " (operador " & cmd.Operador & ")"
            Dim linha As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "Comanda " & _comanda &
                vbTab & "Seu pedido teve o status atualizado." & operador & vbCrLf
            Await Task.Run(Sub()
                               Dim pasta As String = Path.Combine(Directory.GetCurrentDirectory(), "outbox")
                               SyncLock _trava
                                   Directory.CreateDirectory(pasta)
                                   File.AppendAllText(Path.Combine(pasta, "whatsapp.txt"), linha)
                               End SyncLock
                           End Sub)
        End Function
    End Class

End Namespace

Namespace EnvioWhatsApp.Enums

    ''' <summary>ComandaTeleEntrega.StatusPedido (tinyint, default 0); only the finished states are named.</summary>
    Public Enum StatusPedido As Byte
        FinalizadoSemAvaliacao = 3
        FinalizadoComAvaliacao = 4
    End Enum

End Namespace
