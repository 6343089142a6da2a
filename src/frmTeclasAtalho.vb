<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws, so the
        ' window handle and child controls are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched. components stays Nothing if the designer created no non-visual
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmd14B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd14A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd15B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd15A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd16B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd16A As Namtuk.MyCommandButtonNET

    Private fNomeTela As String

    ''' <summary>
    ''' The key chosen in the help of the sale screen (0 when none), which runs it after ShowDialog.
    ''' </summary>
    Public pbTecla As Integer

End Class
