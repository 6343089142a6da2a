' Maps a SQLite-net row holding one tax entry for a movement item, linked through the indexed
' ControleDoItem, with base, rates, reduction and resulting value as Decimal columns.
Imports SQLite

Public Class MovimentoItemTributo
    <PrimaryKey>
    Public Property Controle As Guid
    <Indexed>
    Public Property ControleDoItem As Guid
    ''' <summary>
    ''' String columns in this class carry no MaxLength, so their declared length is unbounded.
    ''' </summary>
    Public Property Tributo As String
    Public Property CST As String
    Public Property cClassTrib As String
    Public Property vBC As Decimal
    Public Property pAliq As Decimal
    Public Property pAliqUnidade As Decimal
    Public Property pRed As Decimal
    Public Property pAliqEfet As Decimal
    Public Property vTributo As Decimal
    ''' <summary>
    ''' CampoNome pairs with CampoValor and CampoValorChar, giving a numeric and a text slot for the
    ''' same named field.
    ''' </summary>
    Public Property CampoNome As String
    Public Property CampoValor As Decimal
    Public Property CampoValorChar As String
    Public Property DataAlt As DateTime
    ''' <summary>
    ''' Here OperadorAlt, not DataAlt, carries the index.
    ''' </summary>
    <Indexed>
    Public Property OperadorAlt As Integer
    Public Property TipoTributo As Byte
End Class
