' Stand-in for the maker's CentralCompumate.Net runtime: only the members CaldaRio calls.
Imports System.Globalization
Imports System.IO

Namespace CentralCompumate.Net

    ''' <summary>
    ''' Navigable recordset over a DataTable plus the SQL field-list builder, after the program's own
    ''' SQLiteData.RecordsetSQLite. The kind of a TP value is value Mod 10: 0 number, 1 integer, 2 text,
    ''' 3 date-time, 4 raw SQL, 5 by the value's type, 6 time. So the plain codes 0-3 that some callers
    ''' pass mean what they mean for RecordsetSQLite.
    ''' </summary>
    Public MustInherit Class RecordsetBase
        Private _tabela As New DataTable
        Private _x As Integer
        Private _eof As Boolean = True
        Private _bof As Boolean = True
        Private _estado As Byte
        Private ReadOnly _campos As New List(Of String)
        Private ReadOnly _valores As New List(Of String)

        ''' <summary>The SQL whose result is loaded (set by the loader).</summary>
        Public Property Source As String = ""

        Public Property DataTable As DataTable
            Get
                Return _tabela
            End Get
            Set(value As DataTable)
                _tabela = If(value, New DataTable)
                _x = 0
                Posicionar(_tabela.Rows.Count > 0)
                _estado = 1
            End Set
        End Property

        Public ReadOnly Property State As Byte
            Get
                Return _estado
            End Get
        End Property

        Public Property EOF As Boolean
            Get
                Return _eof
            End Get
            Set(value As Boolean)
                _eof = value
            End Set
        End Property

        Public Property BOF As Boolean
            Get
                Return _bof
            End Get
            Set(value As Boolean)
                _bof = value
            End Set
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return _tabela.Rows.Count
            End Get
        End Property

        ''' <summary>1-based, as in ADO: callers take AbsolutePosition = RecordCount as the last row.</summary>
        Public ReadOnly Property AbsolutePosition As Integer
            Get
                Return If(_tabela.Rows.Count = 0, 0, _x + 1)
            End Get
        End Property

        ''' <summary>By column name or ordinal; NULL comes back as DBNull.</summary>
        Default Public Property Fields(campo As Object) As Object
            Get
                Dim i As Integer = Ordinal(campo)
                Return If(i >= 0, _tabela.Rows(_x)(i), _tabela.Rows(_x)(CStr(campo)))
            End Get
            Set(value As Object)
                Dim i As Integer = Ordinal(campo)
                If i >= 0 Then
                    _tabela.Rows(_x)(i) = If(value, DBNull.Value)
                Else
                    _tabela.Rows(_x)(CStr(campo)) = If(value, DBNull.Value)
                End If
            End Set
        End Property

        ' -1 means "by name". A numeric text that is not a column name is an ordinal, as in RecordsetSQLite.
        Private Function Ordinal(campo As Object) As Integer
            If TypeOf campo Is String AndAlso (_tabela.Columns.Contains(CStr(campo)) OrElse Not IsNumeric(campo)) Then Return -1
            Return CInt(campo)
        End Function

        Private Sub Posicionar(temLinha As Boolean)
            _eof = Not temLinha
            _bof = Not temLinha
        End Sub

        Public Sub MoveFirst()
            _x = 0
            Posicionar(_tabela.Rows.Count > 0)
        End Sub

        Public Sub MoveLast()
            If _tabela.Rows.Count > 0 Then _x = _tabela.Rows.Count - 1
            Posicionar(_tabela.Rows.Count > 0)
        End Sub

        ' Moving off either end keeps the row and sets EOF and BOF, as RecordsetSQLite does.
        Public Sub MoveNext()
            If _x + 1 < _tabela.Rows.Count Then _x += 1 : Posicionar(True) Else Posicionar(False)
        End Sub

        Public Sub MovePrevious()
            If _x > 0 AndAlso _tabela.Rows.Count > 0 Then _x -= 1 : Posicionar(True) Else Posicionar(False)
        End Sub

        Public Sub Close()
            _tabela = New DataTable
            _x = 0
            Posicionar(False)
            _estado = 0
            Source = ""
        End Sub

        ''' <summary>Starts a new field list.</summary>
        Public Sub Clear()
            _campos.Clear()
            _valores.Clear()
        End Sub

        ''' <summary>The current row becomes the field list: [Column] = value, each by its own type.</summary>
        Public Sub EndAdd()
            Clear()
            If _tabela.Rows.Count = 0 Then Return
            For Each coluna As DataColumn In _tabela.Columns
                AdicionarCampo("[" & coluna.ColumnName & "]", _tabela.Rows(_x)(coluna), 5)
            Next
        End Sub

        ''' <summary>An empty name starts a new field list, as Add() / Add("") do.</summary>
        Friend Sub AdicionarCampo(campo As String, valor As Object, tipo As Integer)
            If String.IsNullOrEmpty(campo) Then Clear() : Return
            _campos.Add(campo)
            _valores.Add(ValorSql(valor, tipo Mod 10))
        End Sub

        ''' <summary>"(c1, c2) values (v1, v2)", to follow "insert into table ".</summary>
        Public Function Insert(Optional byRemove As Boolean = False) As String
            Dim lista = Indices(byRemove)
            Return "(" & String.Join(", ", lista.Select(Function(i) _campos(i))) & ") values (" &
                String.Join(", ", lista.Select(Function(i) _valores(i))) & ")"
        End Function

        ''' <summary>" set c1 = v1, c2 = v2 ", to go between "update table" and "where ...".</summary>
        Public Function Update(Optional byRemove As Boolean = False) As String
            Return " set " & String.Join(", ", Indices(byRemove).Select(Function(i) _campos(i) & " = " & _valores(i))) & " "
        End Function

        ' byRemove keeps only the last occurrence of each field (brackets and case ignored), as RecordsetSQLite.
        Private Function Indices(byRemove As Boolean) As List(Of Integer)
            Dim lista As New List(Of Integer)
            For i As Integer = 0 To _campos.Count - 1
                Dim nome As String = NomeCampo(_campos(i))
                Dim repetido As Boolean = byRemove AndAlso _campos.Skip(i + 1).Any(Function(c) NomeCampo(c) = nome)
                If Not repetido Then lista.Add(i)
            Next
            Return lista
        End Function

        Private Shared Function NomeCampo(campo As String) As String
            Return campo.Replace("[", "").Replace("]", "").Trim().ToUpperInvariant()
        End Function

        ' SQL literal of a value for a kind (see the class note), valid for SQLite and SQL Server.
        Private Shared Function ValorSql(valor As Object, tipo As Integer) As String
            If valor Is Nothing OrElse IsDBNull(valor) Then Return "NULL"
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Dim data As Date
            Select Case tipo
                Case 0, 1
                    ' Text that is no number goes in as written: "@Controle", "NULL", "getdate()".
                    If TypeOf valor Is String Then
                        If CStr(valor).Trim() = "" Then Return "NULL"
                        If Not IsNumeric(valor) Then Return CStr(valor)
                    End If
                    Dim numero As Decimal
                    If Not ParaDecimal(valor, numero) Then
                        Return If(IsNumeric(valor), CDbl(valor).ToString("R", inv), ValorSql(valor, 5))
                    End If
                    If tipo = 1 Then numero = Math.Round(numero, 0, MidpointRounding.AwayFromZero)
                    Return numero.ToString(inv)
                Case 2
                    Return "'" & Convert.ToString(valor, CultureInfo.CurrentCulture).Replace("'", "''") & "'"
                Case 3
                    If Not FormatoSql.ConverterDataSql(valor, data) Then Return "NULL"
                    ' A time with no date (0001-01-01) is written as a time only.
                    If data.Date = Date.MinValue Then Return "'" & data.ToString("HH:mm:ss", inv) & "'"
                    Return "'" & data.ToString(FormatoSql.DataHoraSql, inv) & "'"
                Case 6
                    If Not FormatoSql.ConverterDataSql(valor, data) Then Return "NULL"
                    Return "'" & data.ToString("HH:mm:ss", inv) & "'"
                Case 4
                    If TypeOf valor Is Boolean OrElse EhNumero(valor) Then Return ValorSql(valor, 0)
                    If TypeOf valor Is Date Then Return ValorSql(valor, 3)
                    Return Convert.ToString(valor, inv)
                Case Else
                    If TypeOf valor Is Boolean OrElse EhNumero(valor) Then Return ValorSql(valor, 0)
                    If TypeOf valor Is Date Then Return ValorSql(valor, 3)
                    If TypeOf valor Is Byte() Then Return "X'" & BitConverter.ToString(DirectCast(valor, Byte())).Replace("-", "") & "'"
                    Return ValorSql(valor, 2)
            End Select
        End Function

        Private Shared Function EhNumero(valor As Object) As Boolean
            Dim codigo As TypeCode = Type.GetTypeCode(valor.GetType())
            Return codigo >= TypeCode.SByte AndAlso codigo <= TypeCode.Decimal
        End Function

        Private Shared Function ParaDecimal(valor As Object, ByRef numero As Decimal) As Boolean
            If TypeOf valor Is Boolean Then numero = If(CBool(valor), 1D, 0D) : Return True
            If TypeOf valor Is String Then Return Decimal.TryParse(CStr(valor), NumberStyles.Any, CultureInfo.CurrentCulture, numero)
            If Not EhNumero(valor) Then Return False
            Try
                numero = Convert.ToDecimal(valor, CultureInfo.InvariantCulture)
                Return True
            Catch ex As OverflowException
                Return False
            End Try
        End Function
    End Class

    Public Class Recordset
        Inherits RecordsetBase

        ''' <summary>Every name CaldaRio uses; value Mod 10 is the kind (see RecordsetBase).</summary>
        Public Enum TP
            ' number
            Decimal_0 = 0 : Numerico_0 = 10 : Inteiro_0 = 20 : Num = 30 : Nmr = 40 : NUMERO = 50 : Numerico = 60
            tpNumerico = 70 : tpNumeric = 80 : tpNumero = 90 : cLFloat = 100 : cbDecimal = 110 : [Decimal] = 120
            Valor = 130 : INFOR = 140
            ' integer
            Inteiro_1 = 1 : Caracter_1 = 11 : Inteiro = 21 : [Integer] = 31 : cLInteger = 41 : TP_LONG = 51 : _Boolean = 61
            ' text
            Texto_2 = 2 : Caracter_2 = 12 : Texto = 22 : Txt = 32 : STR = 42 : [String] = 52 : tpTexto = 62
            tpString = 72 : tpText = 82 : TP_TEXT = 92 : cLChar = 102 : cbTexto = 112 : Caracter = 122 : SEM_APOST = 132
            ' date-time
            Data_Hora_3 = 3 : Dat = 13 : Data = 23 : DataHora = 33 : [Date] = 43 : DateTime = 53 : DateTimeHB = 63
            Data1900 = 73 : tpDate = 83 : tpData = 93 : TP_DT = 103 : cbDataG = 113
            ' raw SQL (expressions, @variables)
            Direto = 4 : SemAspas = 14 : cbLiteral = 24 : sqlText = 34 : tpUseVar = 44 : PED_SUMIU = 54
            ' by the value's type
            Any = 5 : Auto = 15 : Padrao = 25 : tpAutomatico = 35 : tpIdentity = 45 : Nenhum = 55 : cbSemDefinicao = 65
            PROGRAMA = 75
            ' time
            Hora = 6
        End Enum

        Public Sub Add(Optional campo As String = "", Optional valor As Object = Nothing, Optional tipo As TP = TP.Decimal_0)
            AdicionarCampo(campo, valor, tipo)
        End Sub
    End Class

    Public Class Connection
    End Class

    Public Class Commander
        Private Shared ReadOnly _travaLog As New Object
        Private _url As String = ""

        Public Property Path As String = ""
        ''' <summary>Program folder, ending in "\".</summary>
        Public Property Caminho As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c) & "\"
        Public Property Operador As Long
        Public Property IDTerminal As Long

        ''' <summary>Base URL of the central service; setting it saves it for CarregarConexao.</summary>
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                _url = If(value, "")
                SaveSetting("CaldaRio", "Conexao", "URL", _url)
            End Set
        End Property

        Public Function CarregarConexao(ByRef msgErro As String) As Boolean
            Try
                Dim url As String = GetSetting("CaldaRio", "Conexao", "URL", "")
                If url = "" Then
                    msgErro = "Conexão com o servidor central não configurada."
                    Return False
                End If
                _url = url
                msgErro = ""
                Return True
            Catch ex As Exception
                msgErro = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>padrao when valor is Nothing, DBNull or blank; "**" stands for 0.</summary>
        Public Function ValNull(valor As Object, padrao As Object) As Object
            If valor Is Nothing OrElse IsDBNull(valor) OrElse (TypeOf valor Is String AndAlso CStr(valor).Trim() = "") Then
                Return If(TypeOf padrao Is String AndAlso CStr(padrao) = "**", CObj(0), padrao)
            End If
            Return valor
        End Function

        ''' <summary>The digits of valor; any other character becomes substituto.</summary>
        Public Function SoNumeros(valor As Object, Optional substituto As String = "") As String
            If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
            Return String.Concat(Convert.ToString(valor, CultureInfo.CurrentCulture).Select(Function(c) If(c >= "0"c AndAlso c <= "9"c, CStr(c), substituto)))
        End Function

        ''' <summary>Fixed width: "T" text left-aligned, "N" number right-aligned; longer text is cut.</summary>
        Public Function CFixo(texto As Object, tamanho As Integer, alinhamento As String) As String
            Dim s As String = If(texto Is Nothing OrElse IsDBNull(texto), "", Convert.ToString(texto, CultureInfo.CurrentCulture))
            If tamanho < 0 Then tamanho = 0
            If s.Length > tamanho Then s = s.Substring(0, tamanho)
            Return If(String.Equals(alinhamento, "N", StringComparison.OrdinalIgnoreCase), s.PadLeft(tamanho), s.PadRight(tamanho))
        End Function

        ''' <summary>'yyyy/MM/dd': sorts before every stored 'yyyy/MM/dd HH:mm:ss.fff' of that day.</summary>
        Public Function DataPesquisa(data As Object) As String
            Dim d As Date
            If Not FormatoSql.ConverterDataSql(data, d) Then Return "NULL"
            Return "'" & d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture) & "'"
        End Function

        ''' <summary>'yyyy/MM/dd HH:mm:ss.fff', the stored form, so = and BETWEEN ... ':59.999' work.</summary>
        Public Function DataPesquisaHora(data As Object) As String
            Dim d As Date
            If Not FormatoSql.ConverterDataSql(data, d) Then Return "NULL"
            Return "'" & d.ToString(FormatoSql.DataHoraSql, CultureInfo.InvariantCulture) & "'"
        End Function

        Public Function DiasdoMes(mes As Integer, ano As Integer) As Integer
            Return Date.DaysInMonth(ano, mes)
        End Function

        ''' <summary>
        ''' Strips the mask of a CPF/CNPJ: DVCGC (CGC_CPF.vb) expects the bare 14 characters back. Letters
        ''' are kept (upper case) for the alphanumeric CNPJ.
        ''' </summary>
        Public Function TrataMascaraDocumento(documento As String) As String
            Return String.Concat((If(documento, "")).ToUpperInvariant().Where(Function(c) (c >= "0"c AndAlso c <= "9"c) OrElse (c >= "A"c AndAlso c <= "Z"c)))
        End Function

        ''' <summary>Appends a timestamped line to Path\log\CaldaRio_yyyyMMdd.log; never throws.</summary>
        Public Sub GravarLog(mensagem As String, Optional gravar As Boolean = True, Optional complemento1 As String = "", Optional complemento2 As String = "")
            If Not gravar Then Return
            Try
                Dim linha As String = Now.ToString("dd/MM/yyyy HH:mm:ss.fff", CultureInfo.InvariantCulture) & " - " & mensagem
                If complemento1 <> "" Then linha &= " - " & complemento1
                If complemento2 <> "" Then linha &= " - " & complemento2
                Dim pasta As String = Path & "\log"
                SyncLock _travaLog
                    Directory.CreateDirectory(pasta)
                    File.AppendAllText(pasta & "\CaldaRio_" & Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".log", linha & vbCrLf)
                End SyncLock
            Catch
            End Try
        End Sub

        ''' <summary>Adds DataAlt = Now and OperadorAlt = Operador to the field list of rs.</summary>
        Public Sub AtribuirDataOperador(rs As Object)
            Dim rsBase = TryCast(rs, RecordsetBase)
            If rsBase IsNot Nothing Then
                rsBase.AdicionarCampo("DataAlt", Now, 3)
                rsBase.AdicionarCampo("OperadorAlt", Operador, 1)
            Else
                ' Other recordsets (RecordsetSQLite) share the codes 3 date-time and 1 integer.
                rs.Add("DataAlt", Now, 3)
                rs.Add("OperadorAlt", Operador, 1)
            End If
        End Sub
    End Class

    Friend Module FormatoSql
        ''' <summary>How the program stores dates in SQLite (RecordsetSQLite.Add, Data_Hora_3).</summary>
        Friend Const DataHoraSql As String = "yyyy/MM/dd HH:mm:ss.fff"

        Private ReadOnly _formatos As String() = {"yyyy/MM/dd HH:mm:ss.fff", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd HH:mm",
            "yyyy/MM/dd", "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"}

        ''' <summary>A Date, or text in the stored form or in the current culture.</summary>
        Friend Function ConverterDataSql(valor As Object, ByRef data As Date) As Boolean
            If valor Is Nothing OrElse IsDBNull(valor) Then Return False
            If TypeOf valor Is Date Then data = CDate(valor) : Return True
            Dim s As String = Convert.ToString(valor, CultureInfo.CurrentCulture).Trim()
            If s = "" Then Return False
            Return Date.TryParseExact(s, _formatos, CultureInfo.InvariantCulture, DateTimeStyles.None, data) OrElse
                Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, data) OrElse
                Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, data)
        End Function
    End Module

End Namespace
