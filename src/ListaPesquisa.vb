' Describes one row of an SQLite table through SQLite-net attributes, storing SQL clause fragments
' as text columns.
Imports SQLite

Public Class ListaPesquisa

    ''' <summary>
    ''' Not auto-incremented, so the caller must assign each key before inserting.
    ''' </summary>
    <PrimaryKey>
    Public Property Codigo As Integer

    <MaxLength(50)>
    Public Property NomeLista As String

    <MaxLength(100), Indexed>
    Public Property Titulo As String

    <MaxLength(50)>
    Public Property Base As String

    <MaxLength(50)>
    Public Property Tabela As String

    ''' <summary>
    ''' Declared without a length, unlike the other clause columns; FROMSQL is likewise uncapped.
    ''' </summary>
    Public Property FROM As String

    <MaxLength(250)>
    Public Property WHERE As String

    <MaxLength(250)>
    Public Property WhereParam As String

    <MaxLength(255)>
    Public Property Observacao As String

    <MaxLength(250)>
    Public Property ORDER As String

    <MaxLength(250)>
    Public Property PesquisarPor As String

    Public Property ListaGrande As Byte

    Public Property FROMSQL As String

    Public Property NDigitosPesquisa As Byte


    <MaxLength(250)>
    Public Property GROUP As String

End Class
