''' <summary>
''' SQLite row: Codigo primary key with a Nome of at most 50 characters.
''' </summary>
Public Class LivPaises

    <SQLite.PrimaryKey()>
    Public Property Codigo As Integer

    <SQLite.MaxLength(50)>
    Public Property Nome As String
End Class
