' Stand-in for the maker's CentralDranolix.Net runtime: only the members CaldaRio calls.
Namespace CentralDranolix.Net

    ''' <summary>Same recordset as CentralCompumate.Net.Recordset, with this library's TP names.</summary>
    Public Class Recordset
        Inherits CentralCompumate.Net.RecordsetBase

        ''' <summary>Value Mod 10 is the kind: 0 number, 1 integer, 2 text, 3 date-time, 5 by the value's type.</summary>
        Public Enum TP
            tpDIN = 0 : tpVAL = 10 : Numero = 20
            Inteiro = 1 : LongInteiro = 11 : adInteger = 21
            Texto = 2 : tpMEM = 12 : adVarChar = 22
            DataHora = 3 : tpDAT = 13 : adDate = 23
            Nenhum = 5
        End Enum

        Public Sub Add(Optional campo As String = "", Optional valor As Object = Nothing, Optional tipo As TP = TP.tpDIN)
            AdicionarCampo(campo, valor, tipo)
        End Sub
    End Class

    Public Class Connection
    End Class

End Namespace
