' Maps a SQLite row of a Quantidade, a Cedula value and a Total that nothing here computes from
' them.
Imports SQLite

Public Class TempContadorCedulas

    <PrimaryKeyAttribute()> _
    <AutoIncrementAttribute()> _
    Public Property Auto As Integer

    Public Property Quantidade As Integer
    Public Property Cedula As Decimal
    Public Property Total As Decimal

    Public Sub New()

    End Sub
End Class
