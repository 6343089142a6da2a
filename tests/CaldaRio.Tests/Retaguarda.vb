''' <summary>
''' The stand-in central service (stubs/Servidor, built beside the tests) started on a free
''' loopback port with its seed bases in a folder of its own; the program's client
''' (Service.glServico) is pointed at it.
''' </summary>
Public Class Retaguarda
    Implements IDisposable

    Public Const ChaveTerminal As String = "00000000-0000-0000-0000-000000000001"
    Public ReadOnly Url As String
    Public ReadOnly Servidor As New Substituto("Servidor.exe")

    Public Sub New()
        Url = "http://127.0.0.1:" & Servidor.Porta
        CaldaRio.Service.CarregarURL(Url & "/servico.svc")
        SaveSetting("CaldaRio", "Registro", "Chave", ChaveTerminal)
    End Sub

    ''' <summary>A query on a base of the back office, as the program reads it.</summary>
    Public Shared Function Ler(ByVal bySql As String, ByVal byBase As String) As CentralCompumate.Net.Recordset
        Dim vpRs As New CentralCompumate.Net.Recordset
        Assert.True(CaldaRio.MyExtensions.OpenService(vpRs, bySql, "T", byBase, False, False))
        Return vpRs
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Servidor.Dispose()
    End Sub
End Class

''' <summary>
''' Closes the message boxes the program shows while it is open, keeping their captions; a dialog of the type
''' byDeixar (one the test answers itself) is left open.
''' </summary>
Public Class FecharMensagens
    Implements IDisposable

    Public ReadOnly Titulos As New List(Of String)
    Private WithEvents fTimer As New System.Windows.Forms.Timer With {.Interval = 200}
    Private ReadOnly fDeixar As Type

    Public Sub New(Optional byDeixar As Type = Nothing)
        fDeixar = byDeixar
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        For Each vpForm In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
            If vpForm.Modal AndAlso Not vpForm.GetType() Is fDeixar Then
                Titulos.Add(vpForm.Text)
                vpForm.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
