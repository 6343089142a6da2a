''' <summary>
''' SQLite row whose primary key is the text Estado, up to 3 characters.
''' </summary>
Public Class UfRegiao

    <SQLite.PrimaryKey(), SQLite.MaxLength(3)>
    Public Property Estado As String

    Public Property Regiao As Integer

    Public Property CodigoIBGE As Integer

    Public Property IBSUF As Decimal
End Class
