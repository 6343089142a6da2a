''' <summary>
''' Stores Guid-keyed rows that point to a CondicoesPgto by its Codigo, with two short text columns.
''' </summary>
Public Class CondicoesPgtoValidacao
    <SQLite.PrimaryKey>
    Public Property Guid As System.Guid
    Public Property CondicoesPgtoCodigo As Integer
    <SQLite.MaxLength(50)> Public Property Campo As String
    <SQLite.MaxLength(50)> Public Property Codigo As String
End Class
