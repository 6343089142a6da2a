' SQLite row pairing a Filial and Terminal with NFC-e series and note numbers, a terminal
' sequence, and emission-type and contingency fields.
Imports SQLite

Public Class Numeracao

  <PrimaryKey, AutoIncrement>
  Public Property Controle As Integer
  Public Property Filial As Int32
  Public Property Terminal As Int32

  <MaxLength(5)>
  Public Property NFCeSerie As String
  Public Property NFCeNota As Int32
  Public Property TerminalSequencia As Int32

  Public Property NFCeTipoEmissao As Int32
  Public Property NFCeContingenciaData As Date
  ''' <summary>
  ''' The table schema caps the contingency justification at 256 characters.
  ''' </summary>
  <MaxLength(256)>
  Public Property NFCeContingenciaJustificativa As String

  Public Property NFCeContingenciaDataSaida As Date

End Class
