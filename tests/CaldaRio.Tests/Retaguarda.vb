Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The stand-in central service (stubs/Servidor, built beside the tests) started on a free
''' loopback port with its seed bases in a folder of its own; the program's client
''' (Service.glServico) is pointed at it.
''' </summary>
Public Class Retaguarda
    Implements IDisposable

    Public Const ChaveTerminal As String = "00000000-0000-0000-0000-000000000001"
    Public ReadOnly Url As String
    Private ReadOnly fPasta As String = Path.Combine(Path.GetTempPath(), "CaldaRio.Retaguarda." & Guid.NewGuid.ToString("N"))
    Private ReadOnly fProcesso As Process

    Public Sub New()
        Dim vpPorta As New TcpListener(IPAddress.Loopback, 0)
        vpPorta.Start()
        Dim vpNumero = CType(vpPorta.LocalEndpoint, IPEndPoint).Port
        vpPorta.Stop()
        Dim vpExe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Servidor.exe")
        fProcesso = Process.Start(New ProcessStartInfo("mono", """" & vpExe & """ " & vpNumero & " """ & fPasta & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True, .RedirectStandardError = True})
        fProcesso.BeginErrorReadLine()
        fProcesso.StandardOutput.ReadLine()
        ' The service writes a line per request: read on, or a full pipe stops it.
        Threading.Tasks.Task.Run(Sub() fProcesso.StandardOutput.ReadToEnd())
        Url = "http://127.0.0.1:" & vpNumero
        CaldaRio.Service.CarregarURL(Url & "/servico.svc")
        SaveSetting("CaldaRio", "Registro", "Chave", ChaveTerminal)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not fProcesso.HasExited Then fProcesso.Kill()
        fProcesso.WaitForExit()
        Try
            Directory.Delete(fPasta, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' Closes the message boxes the program shows while it is open, keeping their captions.
''' </summary>
Public Class FecharMensagens
    Implements IDisposable

    Public ReadOnly Titulos As New List(Of String)
    Private WithEvents fTimer As New System.Windows.Forms.Timer With {.Interval = 200}

    Public Sub New()
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        For Each vpForm In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
            If vpForm.Modal Then
                Titulos.Add(vpForm.Text)
                vpForm.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
