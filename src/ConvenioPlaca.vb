''' <summary>
''' Table row keyed by a Long Controle, carrying an integer Convenio value, four text fields and two
''' integer year fields.
''' </summary>
Public Class ConvenioPlaca
    <SQLite.PrimaryKey>
    Public Property Controle As Long
    Public Property Convenio As Integer
    Public Property Placa As String
    Public Property NomeCliente As String
    Public Property ModeloMarca As String
    Public Property Cor As String
    Public Property AnoFabricacao As Integer
    Public Property AnoModelo As Integer
End Class
