''' <summary>
''' SQLite row with an auto-incremented key, a 100-character name, a type code, and change and
''' transmission stamps.
''' </summary>
Public Class Motivo

  <SQLite.PrimaryKey, SQLite.AutoIncrement>
  Public Property Codigo As Int32
  <SQLite.MaxLength(100)>
  Public Property Nome As String
  Public Property Tipo As Short

  Public Property DataAlt As Date
  Public Property OperadorAlt As Int32

  Public Property DataTransmissao As Date

End Class
