''' <summary>
''' SQLite row keyed by a non-autoincrement Codigo; Nome is capped at 50 characters, UF at 3.
''' </summary>
Public Class Cidade

    <SQLite.PrimaryKey()>
    Public Property Codigo As Integer

    <SQLite.MaxLength(50)>
    Public Property Nome As String

    Public Property CodigoMunicipioFOL As Integer

    <SQLite.MaxLength(3)>
    Public Property UF As String

    Public Property IBSMun As Decimal
End Class
