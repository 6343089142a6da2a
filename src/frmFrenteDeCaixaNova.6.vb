' Runs the product lookup inside a retry loop, asking the user after each failure whether to
' search again or give up.
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports Namtuk.MyCommandButtonNET
Imports CentralPix.CentralRecebimentos
Imports System.Web.Script.Serialization
Imports NFSELibNET
Imports CentralCompumate.NFe.NotaEnvioLoteRPS
Imports CentralCompumate.NFe.RetornoEnvioLoteRPS
Imports PAFNFce.PafNFCe
Imports System.ServiceModel
Imports CentralNFe.Net

Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns whatever ProcurarProduto returns, or False once the user cancels after an error.
    ''' </summary>
    Public Function ProcuraProduto(byCodigoProduto As String) As Boolean
' The retry jumps back here, so each attempt re-enters a fresh Try block.
buscaproduto:
        Try
            Return ProcurarProduto(byCodigoProduto)

        Catch ex As Exception
            If MsgBox("Erro pesquisando produto. Erro: " & Err.Description & "  - ESC para finalizar sistema.", vbCritical + vbRetryCancel, "Atenção") = vbCancel Then
                ' Leaving the Try without a Return makes the function yield the default Boolean,
                ' False.
                Exit Try
            Else
                ' Any answer but Cancel runs the search again.
                GoTo buscaproduto
            End If
        End Try

    End Function
End Class
