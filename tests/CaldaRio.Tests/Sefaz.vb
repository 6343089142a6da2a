''' <summary>
''' The SEFAZ stand-in (stubs/Sefaz, built beside the tests) started on a free loopback port with
''' its notes in a folder of its own; the program's SEFAZ addresses (My.Settings) point at it.
''' </summary>
Public Class Sefaz
    Implements IDisposable

    Private Shared ReadOnly fServicos As String() = {"CaldaRio_MGNFCeAutorizacao4_NFeAutorizacao4", "CaldaRio_MGNFCeConsultaProtocolo4_NFeConsultaProtocolo4", "CaldaRio_MGNFCeRecepcaoEvento4_NFeRecepcaoEvento4",
                                                              "CaldaRio_MGNFCeInutilizacao4_NFeInutilizacao4", "CaldaRio_MGNFCeStatusServico4_NFeStatusServico4"}
    Private ReadOnly fSefaz As New Substituto("Sefaz.exe")

    Public Sub New()
        Ligar()
    End Sub

    ''' <summary>Points the program's SEFAZ services at this stand-in.</summary>
    Public Sub Ligar()
        Apontar("http://127.0.0.1:" & fSefaz.Porta & "/MG/")
    End Sub

    ''' <summary>SEFAZ unreachable: the services point at a closed port.</summary>
    Public Sub Desligar()
        Apontar("http://127.0.0.1:1/MG/")
    End Sub

    Private Sub Apontar(ByVal byBase As String)
        For Each vpServico In fServicos
            CaldaRio.My.MySettings.Default(vpServico) = byBase & vpServico.Substring(vpServico.LastIndexOf("_") + 1)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fSefaz.Dispose()
    End Sub
End Class
