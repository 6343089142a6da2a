''' <summary>
''' How an NFC-e is printed (PDVTerminal.TipoImpressaoNFCe, PDV.glNFCeTipoImpressao). The numbers
''' are the ones stored in PDVTerminal on the back office.
''' </summary>
Public Enum TipoImpressao
    Texto = 0
    Binario = 1
    Deperguntar = 2
    DANFEPDF = 3
End Enum

''' <summary>
''' Generates, transmits and cancels the NFC-e of a sale.
''' </summary>
Public Class NFCeGera

    Public Sub ProcessarNFEModoSincrono(ByVal byControle As String, ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite, ByVal byContingencia As Boolean)
        Throw New NotImplementedException("NFC-e: transmissão (ProcessarNFEModoSincrono)")
    End Sub

    Public Sub CancelarNFCe(ByVal byControle As String, ByVal byStatus As Integer, ByVal byDbCupom As ConnectionSQLite, ByVal byDbGeral As ConnectionSQLite)
        Throw New NotImplementedException("NFC-e: cancelamento (CancelarNFCe)")
    End Sub

End Class
