''' <summary>
''' Table row keyed by Codigo with a 50-length Nome and an integer Inativo column.
''' </summary>
Public Class Vendedor
    <SQLite.PrimaryKey>
    Public Property Codigo As Integer
    <SQLite.MaxLength(50)>
    Public Property Nome As String
    Public Property Inativo As Integer
End Class
