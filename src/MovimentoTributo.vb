' Describes a SQLite row of tax amounts, keyed by its own Guid and carrying an indexed
' ItemControle Guid, so all rows that share one ItemControle value can be looked up together.
Imports SQLite

Public Class MovimentoTributo

    <PrimaryKey>
    Public Property Controle As Guid

    <Indexed>
    Public Property ItemControle As Guid

    Public Property GrupoTributo As String

    Public Property vIS As Decimal

    Public Property vBC As Decimal

    Public Property vIBSUF As Decimal

    Public Property vIBSMun As Decimal

    Public Property vIBS As Decimal

    Public Property vCBS As Decimal

    <Indexed>
    Public Property DataAlt As Date

    Public Property OperadorAlt As Integer

End Class
