Imports CaldaRio.SQLiteFunctions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test from a new empty working folder, as the program runs from run/: the program's
''' Windows paths (glCommander.Path = "c:\DranolixCaldaRio") become names inside it.
''' </summary>
Public Class PastaTemporaria
    Implements IDisposable

    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "CaldaRio.Tests." & Guid.NewGuid.ToString("N"))
    Private ReadOnly fPastaAnterior As String = Environment.CurrentDirectory

    Public Sub New()
        Directory.CreateDirectory(Pasta)
        Environment.CurrentDirectory = Pasta
        CaldaRio.PDV.glCommander.Path = "c:\DranolixCaldaRio"
    End Sub

    Public Sub FecharBases()
        For Each vpConn In {dbLocalLite, dbCupomLite, dbGeralLite}
            If vpConn.State = 1 Then vpConn.Close()
        Next
        GC.Collect() : GC.WaitForPendingFinalizers()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FecharBases()
        Environment.CurrentDirectory = fPastaAnterior
        Try
            Directory.Delete(Pasta, True)
        Catch
        End Try
    End Sub
End Class
