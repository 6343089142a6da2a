Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A stand-in program built beside the tests (stubs/Servidor, stubs/Sefaz) started with mono on a
''' free loopback port and a data folder of its own, once it has said its first line; killed and
''' its folder removed at the end.
''' </summary>
Public Class Substituto
    Implements IDisposable

    Public ReadOnly Porta As Integer
    Public ReadOnly Processo As Process
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "CaldaRio.Substituto." & Guid.NewGuid.ToString("N"))

    Public Sub New(ByVal byPrograma As String)
        Dim vpPorta As New TcpListener(IPAddress.Loopback, 0)
        vpPorta.Start()
        Porta = CType(vpPorta.LocalEndpoint, IPEndPoint).Port
        vpPorta.Stop()
        Dim vpExe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, byPrograma)
        Processo = Process.Start(New ProcessStartInfo("mono", """" & vpExe & """ " & Porta & " """ & Pasta & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True, .RedirectStandardError = True})
        Processo.BeginErrorReadLine()
        Processo.StandardOutput.ReadLine()
        ' It logs every call: its output is drained (on a thread of its own, not one of the pool
        ' the service client needs) so it never blocks on a full pipe.
        Call New Threading.Thread(Sub() Processo.StandardOutput.ReadToEnd()) With {.IsBackground = True}.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Processo.HasExited Then Processo.Kill()
        Processo.WaitForExit()
        Try
            Directory.Delete(Pasta, True)
        Catch
        End Try
    End Sub
End Class
