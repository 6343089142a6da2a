' Maps each row of a sqlite-net table, with Nome and Parentesco indexed for lookups.
Imports SQLite

Public Class ForcliAutorizados
    <PrimaryKey()>
    Public Property Codigo As Integer
    <Indexed(), MaxLength(100)>
    Public Property Nome As String
    <Indexed(), MaxLength(20)>
    Public Property Parentesco As String
    <MaxLength(18)>
    Public Property Documento As String
    Public Property DataNasc As Date
    Public Property DataCadastro As Date
    ''' <summary>
    ''' This is a plain integer with no foreign-key mapping, so nothing checks it against Forcli
    ''' codes.
    ''' </summary>
    Public Property Forcli As Integer
End Class
