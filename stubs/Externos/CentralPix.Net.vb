' Stand-in for the maker's CentralPix.Net library: only the PIX parameter DTO CaldaRio fills.
Namespace CentralPix.Net

    ''' <summary>Bank credentials of a PIX payment condition (CondicoesPgto.Pix* columns).</summary>
    Public Class PixParametros
        Public Property banco As String
        Public Property certificadoBase64 As String
        Public Property certificadoBase64Senha As String
        Public Property clientID As String
        Public Property clientSecret As String
        Public Property chavePix As String
    End Class

End Namespace
