''' <summary>
''' Holds a company's Simples and MEI option status and dates, keyed by CnpjBasico. Each date is
''' stored both as text and as a Long, and nothing here keeps the two in step.
''' </summary>
Public Class ReceitaSimples

    Public Property CnpjBasico As String
    Public Property OpcaoPeloSimples As String
    Public Property DataOpcaoPeloSimples As String
    Public Property DataOpcaoPeloSimplesFileTime As Long
    Public Property DataDeExclusaoDoSimples As String
    Public Property DataDeExclusaoDoSimplesFileTime As Long
    Public Property OpcaoPeloMei As String
    Public Property DataOpcaoPeloMei As String
    Public Property DataOpcaoPeloMeiFileTime As Long
    Public Property DataDeExclusaodoMei As String
    Public Property DataDeExclusaodoMeiFileTime As Long
    Public Property DataAlt As Date

End Class
