' SQLite table row linking a Codigo to an Arquivo string and an Item number, with Codigo and
' Arquivo indexed for lookups.
Imports SQLite

Public Class ProdutoArquivo
    ''' <summary>
    ''' AutoIncrement lets the database assign Controle when a row is inserted.
    ''' </summary>
    <PrimaryKey, AutoIncrement>
    Public Property Controle As Integer

    <Indexed>
    Public Property Codigo As Integer

    <Indexed, MaxLength(500)>
    Public Property Arquivo As String

    Public Property Item As Integer

End Class
