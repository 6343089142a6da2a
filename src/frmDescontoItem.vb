Option Explicit On

''' <summary>
''' The discount (or, with pbAcrescimo, surcharge) of the item being added; the answer goes to
''' frmFrenteDeCaixaNova.pbDescontoItem. The tolerances and the total arrive as raw field values.
''' Shell for now: the job belongs to a later issue.
''' </summary>
Public Class frmDescontoItem

    Public Property pbAcrescimo As Boolean
    Public Property pbToleranciaInf As Object
    Public Property pbToleranciaSup As Object
    Public Property pbTotalItem As Object

    Private Sub frmDescontoItem_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Venda: desconto no item")
    End Sub

End Class
