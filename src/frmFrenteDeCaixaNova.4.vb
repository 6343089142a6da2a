' Copies PDV.glMovimentoForcliDocumentoDesconto into the sale's receipt document when only that
' one is filled, saving it to the open Movimento row, or else opens frmDocumento, then refreshes
' the display.
Imports CentralCompumate.Net

Partial Public Class frmFrenteDeCaixaNova
    Inherits Form

    Public Sub InformarCPFNaNota()
        If Not PDV.glInformarCPFDiferenteDoClubeNaNota Then Exit Sub

        Dim rs As New Recordset

        ' Any other combination, including both filled, falls through to the dialog.
        If PDV.glMovimentoForcliDocumentoDesconto <> "" And PDV.glMovimentoForcliDocumento = "" Then
            PDV.glMovimentoForcliDocumento = PDV.glMovimentoForcliDocumentoDesconto
            If PDV.glEmVenda Then
                rs.Add("")
                rs.Add("DocumentoECF", PDV.glMovimentoForcliDocumento, Recordset.TP.Texto)
                rs.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.DataHora)
                rs.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Numero)
                ' Doubling single quotes keeps the Controle literal valid SQL.
                SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & rs.Update(False) & "WHERE Controle = '" & PDV.glTblMovimento("Controle").ToString.Replace("'", "''") & "'")
                PDV.LerMovimento("")
            End If
        Else
            Dim frmDoc As New frmDocumento("", False)
            frmDoc.ShowDialog()
        End If

        ' Runs after either branch.
        MostraDados()
    End Sub

End Class
