Imports System.Data.SQLite
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Public Class SQLiteData
    ''' <summary>
    ''' Recordset over one DataTable: the cursor is the row index _X, and Fields always reads
    ''' through it unless AddNew has created a detached row.
    ''' </summary>
    Public Class RecordsetSQLite
        ''' <summary>
        ''' Replaced by the DataTable setter and SetXML, but cleared in place by Open, AddNew and
        ''' Close through Reset, so a table handed in by a caller is itself emptied by those calls.
        ''' </summary>
        Private _Tabela As New System.Data.DataTable
        Private _Row As DataRow
        ''' <summary>
        ''' True from AddNew until the next Open or Close; while set, Fields reads and writes _Row
        ''' instead of _Tabela.Rows(_X).
        ''' </summary>
        Private _NewRow As Boolean = False
        ''' <summary>
        ''' 0 after Close, 1 after any Open, AddNew or table load.
        ''' </summary>
        Private _State As Byte = 0
        Private _X As Int64 = 0
        Private _Source As String = ""
        Private _ActiveConnection As ConnectionSQLite
        ''' <summary>
        ''' Whether the last Open used the shared connection (True) or a connection string (False);
        ''' Requery passes it back to Open.
        ''' </summary>
        Private _Connection As Boolean = False
        ''' <summary>
        ''' Highest filled index of the Campo and Value arrays; -1 means no pairs have been added.
        ''' </summary>
        Private x As Integer = -1

        Public Property DataTable As DataTable
            Get
                Return _Tabela
            End Get
            Set(value As DataTable)
                ' Assigning a table puts the cursor on its first row and clears Source, so Requery
                ' afterwards has nothing to run.
                _Tabela = value
                StartDataTable()
            End Set
        End Property

        ''' <summary>
        ''' Reading the schema first gives the columns their declared types before the data is read;
        ''' with both arguments empty the DataSet has no tables and the current table is left as it
        ''' was.
        ''' </summary>
        Public Sub SetXML(Optional ByVal Xml As String = "", Optional ByVal XmlSchema As String = "")
            Dim ds As New DataSet()
            If XmlSchema <> "" Then
                ds.ReadXmlSchema(New System.IO.StringReader(XmlSchema))
            End If
            If Xml <> "" Then
                ds.ReadXml(New System.IO.StringReader(Xml))
            End If
            If ds.Tables.Count = 0 Then
                Exit Sub
            End If
            ' Only the first table of the XML is kept.
            _Tabela = ds.Tables(0)
            StartDataTable()
        End Sub

        Public Sub SetXMLDecompress(compressString As String)
            Dim bytes As Byte() = Nothing
            ' Close resets _Tabela so ReadXml loads into an empty table and rebuilds its columns
            ' from the inline schema that GetXMLCompress writes.
            Me.Close()
            bytes = System.Text.Encoding.GetEncoding(1252).GetBytes(compressString)
            Using inMs As New MemoryStream(bytes)
                ' leaveOpen is True; the outer Using disposes the MemoryStream.
                Using uncomprStream As New GZipStream(inMs, CompressionMode.Decompress, True)
                    _Tabela.ReadXml(uncomprStream)
                End Using
            End Using
            StartDataTable()
        End Sub

        ''' <summary>
        ''' GetBytes and GetString use Encoding.Default, not the code page 1252 of the compressed
        ''' XML pair, so their output does not feed SetXMLDecompress.
        ''' </summary>
        Public Function GetBytes(text As String) As Byte()
            Return System.Text.Encoding.Default.GetBytes(text)
        End Function

        Public Function GetString(bytes() As Byte) As String
            Return System.Text.Encoding.Default.GetString(bytes)
        End Function

        ''' <summary>
        ''' The caller supplies TableName because DataTable.WriteXml needs a named table; the name
        ''' also becomes the row element name in the XML.
        ''' </summary>
        Public Function GetXMLCompress(TableName As String) As String
            Dim compressedBytes As Byte() = Nothing
            _Tabela.TableName = TableName
            Using ms As New MemoryStream()
                Using gzipStream As New GZipStream(ms, CompressionMode.Compress, True)
                    _Tabela.WriteXml(gzipStream, XmlWriteMode.WriteSchema)
                End Using
                ' ToArray runs only after the GZipStream has been disposed, so its final block and
                ' footer are already in the MemoryStream; leaveOpen True keeps the MemoryStream
                ' usable at that point.
                compressedBytes = ms.ToArray()
            End Using
            ' The compressed bytes travel as a Windows-1252 string, one char per byte. SetXMLDecompress
            ' turns them back with the same encoding, whatever the system code page.
            Return System.Text.Encoding.GetEncoding(1252).GetString(compressedBytes)
        End Function

        ''' <summary>
        ''' The default mode embeds the schema, so SetXML can rebuild the column types from the Xml
        ''' argument alone.
        ''' </summary>
        Public Function GetXML(TableName As String, Optional ByVal mode As XmlWriteMode = XmlWriteMode.WriteSchema) As String
            Dim ms As New StringWriter()
            _Tabela.TableName = TableName
            _Tabela.WriteXml(ms, mode)
            Return ms.ToString
        End Function

        ''' <summary>
        ''' Schema only, no rows; it matches the XmlSchema argument of SetXML.
        ''' </summary>
        Public Function GetXMLSchema(TableName As String) As String
            Dim ms As New StringWriter()
            _Tabela.TableName = TableName
            _Tabela.WriteXmlSchema(ms)
            Return ms.ToString
        End Function
        ''' <summary>
        ''' Puts the cursor on row 0, sets BOF and EOF together from the row count, and drops the
        ''' link to any connection so Requery cannot re-run a query on a loaded table.
        ''' </summary>
        Private Sub StartDataTable()
            _X = 0
            If _Tabela.Rows.Count = 0 Then
                _EOF = True
                _BOF = True
            Else
                _EOF = False
                _BOF = False
            End If
            _ActiveConnection = Nothing
            _Source = ""
            _Connection = False
            _State = 1
        End Sub

        ''' <summary>
        ''' Every method here sets both flags to the same value; both True means there is no current
        ''' row.
        ''' </summary>
        Private _EOF As Boolean = True
        Private _BOF As Boolean = True

        Public ReadOnly Property State As Byte
            Get
                Return _State
            End Get
        End Property
        Public Property EOF As Boolean
            Get
                Return _EOF
            End Get
            Set(value As Boolean)
                _EOF = value
            End Set
        End Property

        ''' <summary>
        ''' Zero-based and unchecked: setting it moves the cursor but leaves BOF and EOF as they
        ''' were.
        ''' </summary>
        Public Property AbsolutePosition As Integer
            Get
                Return _X
            End Get
            Set(value As Integer)
                _X = value
            End Set
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return _Tabela.Rows.Count
            End Get
        End Property

        Public Property BOF As Boolean
            Get
                Return _BOF
            End Get
            Set(value As Boolean)
                _BOF = value
            End Set
        End Property

        ''' <summary>
        ''' Past the last row both flags become True and _X stays on the last index; with 3 rows and
        ''' _X = 2, 3 &gt; 2 sets EOF and _X remains 2, so a "Do While Not EOF ... MoveNext" loop
        ''' visits each row once.
        ''' </summary>
        Public Sub MoveNext()
            If _Tabela Is Nothing Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _Tabela.Rows.Count = 0 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _X + 1 > _Tabela.Rows.Count - 1 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            _X = _X + 1
            _EOF = False
            _BOF = False
        End Sub

        ''' <summary>
        ''' Mirror of MoveNext: from row 0 both BOF and EOF become True (not only BOF) and _X stays
        ''' 0.
        ''' </summary>
        Public Sub MovePrevious()
            If _Tabela Is Nothing Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _Tabela.Rows.Count = 0 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _X - 1 < 0 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            _X = _X - 1
            _BOF = False
            _EOF = False
        End Sub

        Public Sub MoveLast()
            If _Tabela Is Nothing Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _Tabela.Rows.Count = 0 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            _BOF = False
            _EOF = False
            _X = _Tabela.Rows.Count - 1
        End Sub

        ''' <summary>
        ''' _X is reset to 0 before the checks, so it is 0 even when the table is empty.
        ''' </summary>
        Public Sub MoveFirst()
            _X = 0
            If _Tabela Is Nothing Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            If _Tabela.Rows.Count = 0 Then
                _BOF = True
                _EOF = True
                Exit Sub
            End If
            _BOF = False
            _EOF = False
        End Sub

        ''' <summary>
        ''' Alias of the default Fields property.
        ''' </summary>
        Public Property Item(Column As String) As Object
            Get
                Return Fields(Column)
            End Get
            Set(value As Object)
                Fields(Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Column is a name or a numeric string used as a zero-based index, so "2" reads the third
        ''' column and a column whose name is all digits can only be reached by its position.
        ''' </summary>
        Default Public Property Fields(Column As String) As Object
            Get
                ' A pending new row returns its values unchanged, DBNull included; only stored
                ' rows get DefaultValue substitution.
                If _NewRow Then
                    If IsNumeric(Column) Then
                        Return _Row.Item(CInt(Column))
                    Else
                        Return _Row.Item(Column)
                    End If
                End If
                If IsNumeric(Column) Then
                    ' A DBNull in a stored row is replaced by a type default, so callers never
                    ' receive DBNull from an existing row.
                    If IsDBNull(_Tabela.Rows(_X).Item(CInt(Column))) Then
                        Return DefaultValue(_Tabela.Columns(CInt(Column)).DataType.FullName)
                    Else
                        Return _Tabela.Rows(_X).Item(CInt(Column))
                    End If
                Else
                    If IsDBNull(_Tabela.Rows(_X).Item(Column)) Then
                        Return DefaultValue(_Tabela.Columns(Column).DataType.FullName)
                    Else
                        Return _Tabela.Rows(_X).Item(Column)
                    End If
                End If
            End Get
            Set(value As Object)
                ' Writes go only to the in-memory DataRow; nothing reaches the database until
                ' EndAdd and Insert or Update build SQL from it.
                If _NewRow Then
                    If IsNumeric(Column) Then
                        _Row.Item(CInt(Column)) = value
                    Else
                        _Row.Item(Column) = value
                    End If
                Else
                    If IsNumeric(Column) Then
                        _Tabela.Rows(_X).Item(CInt(Column)) = value
                    Else
                        _Tabela.Rows(_X).Item(Column) = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps a column type name to the value used for DBNull: "" for DateTime, String and Object
        ''' columns, and the integer 0 for every other type, e.g. a null Int64 or Decimal column
        ''' reads as 0.
        ''' </summary>
        Private Function DefaultValue(DataTypeFullName As String) As Object
            Select Case DataTypeFullName
                Case "System.DateTime"
                    Return ""
                Case "System.String"
                    Return ""
                Case "System.Object"
                    Return ""
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Returns the short type name, e.g. "Int64" or "String", from the column's DataType.
        ''' </summary>
        Public ReadOnly Property FieldsType(Column As String) As String
            Get
                If IsNumeric(Column) Then
                    Return _Tabela.Columns(CInt(Column)).DataType.Name
                Else
                    Return _Tabela.Columns(Column).DataType.Name
                End If
            End Get
        End Property

        Public ReadOnly Property FieldsName(Index As Short) As String
            Get
                Return _Tabela.Columns(Index).ColumnName
            End Get
        End Property

        Public ReadOnly Property FieldsCount As Short
            Get
                Return _Tabela.Columns.Count
            End Get
        End Property

        ''' <summary>
        ''' Reset removes rows, columns and constraints; _X, BOF and EOF keep their previous values.
        ''' </summary>
        Public Sub Close()
            _Tabela.Reset()
            _ActiveConnection = Nothing
            _Source = ""
            _Connection = False
            _State = 0
            _Row = Nothing
            _NewRow = False
        End Sub

        ''' <summary>
        ''' Re-runs the stored query through the full Open overload without paging, so a previously
        ''' paged recordset comes back with all rows.
        ''' </summary>
        Public Sub Requery()
            Me.Open(_Source, _ActiveConnection, _Connection)
        End Sub

        Public ReadOnly Property Source As String
            Get
                Return _Source
            End Get
        End Property

        ''' <summary>
        ''' MemberwiseClone copies the cursor fields but shares the same DataTable object, so row
        ''' edits through one recordset are seen by the other.
        ''' </summary>
        Public ReadOnly Property Clone As RecordsetSQLite
            Get
                Return Me.MemberwiseClone
            End Get
        End Property

        ''' <summary>
        ''' With Page &gt; 0 a count query over Source runs first and stores the total in the ByRef
        ''' RowCount; then only that page is loaded. With Page = 0 RowCount is not written and all
        ''' rows are loaded.
        ''' </summary>
        Public Sub Open(Source As String, ActiveConnection As ConnectionSQLite, Optional Connection As Boolean = True, Optional ByVal Page As Int64 = 0, Optional ByVal Rows As Int64 = 10, Optional ByRef RowCount As Int64 = 0)
            Dim strCount As String
            Dim _Dr As SQLiteDataAdapter
            Dim tmp As New DataTable
            _Tabela.Reset()
            If Page > 0 Then
                ' implementação de numeração de paginas.
                ' Example: "select a, b from itens where x = 1 order by a" becomes "select
                ' count(0) as [RowCount] from (select a, b from itens where x = 1 order by a)".
                strCount = "select count(0) as [RowCount] from (" & Source & ")"
                If ActiveConnection.NetConnectionString = "" Then
                    ' The message box only informs; execution continues with the empty string.
                    MsgBox("Conection string vazio para comando: " & Source)
                End If
                If Connection = False Then
                    ' Given a connection string, the adapter opens and closes its own connection
                    ' for the fill.
                    _Dr = New SQLiteDataAdapter(strCount, ActiveConnection.NetConnectionString)
                    _Dr.SelectCommand.CommandTimeout = 5000
                    _Dr.Fill(tmp)
                    If tmp.Rows.Count > 0 Then
                        RowCount = tmp.Rows(0)("RowCount")
                    End If
                Else
                    _Dr = New SQLiteDataAdapter(strCount, ActiveConnection.NetConnection)
                    _Dr.SelectCommand.CommandTimeout = 5000
                    _Dr.Fill(tmp)
                    If tmp.Rows.Count > 0 Then
                        RowCount = tmp.Rows(0)("RowCount")
                    End If
                End If
            End If
            If Connection = False Then
                _Dr = New SQLiteDataAdapter(Source, ActiveConnection.NetConnectionString)
                _Dr.SelectCommand.CommandTimeout = 5000
            Else
                ' On the shared connection the select is bound to the current transaction, if any,
                ' so it sees that transaction's uncommitted changes.
                _Dr = New SQLiteDataAdapter(Source, ActiveConnection.NetConnection)
                _Dr.SelectCommand.Transaction = ActiveConnection.NetTransaction
                _Dr.SelectCommand.CommandTimeout = 5000
            End If
            _X = 0
            If Page > 0 Then
                ' The adapter skips (Page - 1) * Rows records and keeps up to Rows; Page 3 with
                ' Rows 10 skips 20 and loads rows 21 to 30 in source order.
                _Dr.Fill(CInt((Page - 1) * Rows), Rows, {_Tabela})
            Else
                _Dr.Fill(_Tabela)
            End If

            If _Tabela.Rows.Count = 0 Then
                _EOF = True
                _BOF = True
            Else
                _EOF = False
                _BOF = False
            End If
            _ActiveConnection = ActiveConnection
            _Source = Source
            _Connection = Connection

            _State = 1
            _NewRow = False
        End Sub
        ''' <summary>
        ''' ADO-order overloads with arguments reversed; the two-argument form always uses the
        ''' shared connection.
        ''' </summary>
        Public Sub Open(ActiveConnection As ConnectionSQLite, Source As String)
            Open(Source, ActiveConnection, True)
        End Sub
        Public Sub Open(ActiveConnection As ConnectionSQLite, Source As String, Connection As Boolean)
            Open(Source, ActiveConnection, Connection)
        End Sub

        ''' <summary>
        ''' Runs Source only to read its column schema (FillSchema, no rows) and creates one
        ''' detached row that Fields then edits; the row is never added to _Tabela, so RecordCount
        ''' stays 0.
        ''' </summary>
        Public Sub AddNew(Source As String, ActiveConnection As ConnectionSQLite, Optional Connection As Boolean = True)
            Dim _Dr As SQLiteDataAdapter
            _Tabela.Reset()
            If Connection = False Then
                _Dr = New SQLiteDataAdapter(Source, ActiveConnection.NetConnectionString)
            Else
                _Dr = New SQLiteDataAdapter(Source, ActiveConnection.NetConnection)
                _Dr.SelectCommand.Transaction = ActiveConnection.NetTransaction
            End If
            _X = 0
            ' Mapped schema also brings key and constraint information, so writes through Fields
            ' are checked against column types and lengths.
            _Dr.FillSchema(_Tabela, SchemaType.Mapped)
            _ActiveConnection = ActiveConnection
            _Source = Source
            _Connection = Connection
            _State = 1
            _Row = _Tabela.NewRow
            _NewRow = True
            _EOF = False
            _BOF = False
        End Sub

        ''' <summary>
        ''' Copies either the pending new row or the current row into the Campo/Value lists as
        ''' bracketed column names with SQL literals, ready for Insert or Update.
        ''' </summary>
        Public Sub EndAdd()
            Dim i As Integer, tipo As String
            If _NewRow = False Then
                ' With no new row and EOF True, _Row keeps whatever it held before; Close sets it
                ' to Nothing, in which case nothing is rebuilt.
                If _EOF = False Then
                    _Row = _Tabela.Rows.Item(_X)
                End If
            End If
            If _Row Is Nothing Then
                Exit Sub
            End If
            ' Clear first so pairs from a previous row are not carried into this one.
            Me.Clear()
            For i = 0 To _Row.Table.Columns.Count - 1
                tipo = _Row.Table.Columns(i).DataType.FullName
                Select Case tipo
                    Case "System.DateTime"
                        Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", _Row(i), TP.Data_Hora_3)
                    Case "System.String"
                        Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", _Row(i), TP.Texto_2)
                    Case "System.Object"
                        Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", _Row(i), TP.Texto_2)
                    Case "System.Guid"
                        ' A Guid is written as its standard string form in quotes.
                        Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", _Row(i).ToString, TP.Texto_2)
                    Case "System.Byte[]"
                        If IsDBNull(_Row(i)) Then
                            Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", "null", TP.Outro_4)
                        Else
                            ' Byte arrays become SQLite blob literals, e.g. bytes 10 and 27 give
                            ' X'0A1B'; BitConverter's dashes are removed.
                            Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", "X'" + BitConverter.ToString(CType(_Row(i), Byte())).Replace("-", "") + "'", TP.Outro_4)
                        End If
                    Case Else
                        ' Every other type, numbers and Boolean included, goes through the
                        ' Decimal_0 formatting in Add.
                        Me.Add("[" + _Row.Table.Columns(i).ColumnName + "]", _Row(i), TP.Decimal_0)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Empties both lists; the next Add starts again at index 0.
        ''' </summary>
        Public Sub Clear()
            Campo = Nothing
            Value = Nothing
            x = -1
        End Sub

        ''' <summary>
        ''' Chooses how Add turns a value into a SQL literal.
        ''' </summary>
        Public Enum TP As Byte
            Decimal_0 = 0
            Inteiro_1 = 1
            Texto_2 = 2
            Data_Hora_3 = 3
            Outro_4 = 4
            Data_Access_5 = 5
        End Enum
        ''' <summary>
        ''' Parallel arrays: Campo(i) is a column name and Value(i) the literal for it, both of
        ''' length x + 1.
        ''' </summary>
        Private Campo() As String
        Private Value() As String

        ''' <summary>
        ''' Add with no field name acts as Clear; otherwise each call grows both arrays by one with
        ''' ReDim Preserve and stores the formatted literal.
        ''' </summary>
        Public Sub Add(Optional ByVal byCampo As String = "", Optional ByVal byValue As Object = Nothing, Optional ByVal byTipo As TP = TP.Decimal_0)
            Dim r As String = ""
            If byCampo = "" Then
                Campo = Nothing
                Value = Nothing
                x = -1
                Exit Sub
            End If
            x = x + 1
            ReDim Preserve Campo(x)
            ReDim Preserve Value(x)
            Select Case byTipo
                Case TP.Decimal_0
                    If IsDBNull(byValue) Then
                        r = "null"
                    ElseIf TypeOf byValue Is Decimal OrElse TypeOf byValue Is Long OrElse TypeOf byValue Is ULong Then
                        ' Decimal, Long and ULong skip CDbl so large values keep every digit, e.g.
                        ' a Long above 2^53. Str always uses a period as decimal separator and
                        ' prefixes non-negative numbers with a space, so 12.5 becomes " 12.5" and
                        ' -3 becomes "-3".
                        r = Str(byValue)
                    Else
                        r = Str(CDbl(byValue))
                    End If

                Case TP.Inteiro_1
                    If IsDBNull(byValue) Then
                        r = "null"
                    Else
                        r = CStr(byValue)
                    End If

                Case TP.Texto_2
                    If IsDBNull(byValue) Then
                        r = "null"
                    Else
                        ' Single quotes are doubled for the SQL literal: it's becomes 'it''s'.
                        r = "'" + Replace(CStr(byValue), "'", "''") + "'"
                    End If

                Case TP.Data_Hora_3
                    ' Any value that IsDate rejects, DBNull and "" included, is written as null.
                    If Not IsDate(byValue) Then
                        r = "null"
                    Else
                        ' Written as year/month/day with 24-hour time and milliseconds inside
                        ' single quotes.
                        r = "'" + Format(CDate(byValue), "yyyy/MM/dd HH:mm:ss.fff") + "'"
                    End If

                Case TP.Outro_4
                    ' Inserted verbatim, so the caller provides a ready literal or expression such
                    ' as null or an X'..' blob.
                    r = "" & byValue & ""

                Case TP.Data_Access_5
                    If Not IsDate(byValue) Then
                        r = "null"
                    Else
                        ' Day-first text date in quotes.
                        r = "'" + Format(byValue, "dd/MM/yyyy") + "'"
                    End If

                ' Value 6 has no enum name; it quotes the value's default string form unchanged.
                Case 6
                    If Not IsDate(byValue) Then
                        r = "null"
                    Else
                        r = "'" & byValue & "'"
                    End If

            End Select
            Campo(x) = byCampo
            Value(x) = r
        End Sub

        ''' <summary>
        ''' Returns "(cols) values (vals)" for the caller to put after "insert into table"; Campo
        ''' [a],[b] with Value " 1",'x' gives "([a],[b]) values ( 1,'x')". At least one Add is
        ''' needed since Campo is Nothing after Clear.
        ''' </summary>
        Public Function Insert(Optional ByVal byRemove As Boolean = False) As String
            Dim ret As String = ""
            Dim ret2 As String = ""
            Dim i As Integer, j As Integer, r As Boolean

            If byRemove = False Then
                ret = "(" + Campo(0)
                ret2 = "(" + Value(0)
                For i = 1 To UBound(Campo)
                    ret = ret + "," + Campo(i)
                    ret2 = ret2 + "," + Value(i)
                Next
            Else
                ' With byRemove, names equal apart from case and square brackets count as
                ' duplicates and only the last occurrence is kept: [a]=1, b=2, A=3 gives "(b,A)
                ' values (2,3)".
                For i = 0 To UBound(Campo)
                    r = False
                    For j = i + 1 To UBound(Campo)
                        If UCase(Replace(Replace(Campo(i), "[", ""), "]", "")) = UCase(Replace(Replace(Campo(j), "[", ""), "]", "")) Then
                            r = True
                        End If
                    Next
                    If r = False Then
                        ret = "(" + Campo(i)
                        ret2 = "(" + Value(i)
                        Exit For
                    End If
                Next
                ' Continues from the index where the first loop found the first kept column; the
                ' last entry can never have a later duplicate, so that loop always exits with one.
                For i = i + 1 To UBound(Campo)
                    r = False
                    For j = i + 1 To UBound(Campo)
                        If UCase(Replace(Replace(Campo(i), "[", ""), "]", "")) = UCase(Replace(Replace(Campo(j), "[", ""), "]", "")) Then
                            r = True
                        End If
                    Next
                    If r = False Then
                        ret = ret + "," + Campo(i)
                        ret2 = ret2 + "," + Value(i)
                    End If
                Next
            End If
            Return ret + ") values " + ret2 + ")"

        End Function

        ''' <summary>
        ''' Returns " set c1 = v1,c2 = v2 " for the caller to wrap as "update table ... where ...",
        ''' with the same list preconditions as Insert.
        ''' </summary>
        Public Function Update(Optional ByVal byRemove As Boolean = False) As String
            Dim ret As String = ""
            Dim ret2 As String = ""
            Dim i As Integer, j As Integer, r As Boolean

            If byRemove = False Then
                ret2 = Campo(0) + " = " + Value(0)
                For i = 1 To UBound(Campo)
                    ret2 = ret2 + "," + Campo(i) + " = " + Value(i)
                Next
            Else
                ' Here duplicates are compared by case only, brackets included, so [a] and a are
                ' both kept while [a] and [A] collapse to the last one.
                For i = 0 To UBound(Campo)
                    r = False
                    For j = i + 1 To UBound(Campo)
                        If UCase(Campo(i)) = UCase(Campo(j)) Then
                            r = True
                        End If
                    Next
                    If r = False Then
                        ret2 = Campo(i) + " = " + Value(i)
                        Exit For
                    End If
                Next
                For i = i + 1 To UBound(Campo)
                    r = False
                    For j = i + 1 To UBound(Campo)
                        If UCase(Campo(i)) = UCase(Campo(j)) Then
                            r = True
                        End If
                    Next
                    If r = False Then
                        ret2 = ret2 + "," + Campo(i) + " = " + Value(i)
                    End If
                Next
            End If
            Return " set " + ret2 + " "

        End Function

    End Class
    ''' <summary>
    ''' With ClassInterfaceType.None, COM clients get no automatically generated class interface for
    ''' this class.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class ConnectionSQLite
        Public Enum enumTypeConnection As Byte
            Online = 0
            OFFline = 1
        End Enum
        Private _TypeConnection As enumTypeConnection
        Public Property TypeConnection As enumTypeConnection
            Get
                Return _TypeConnection
            End Get
            Set(value As enumTypeConnection)
                _TypeConnection = value
            End Set
        End Property
        ''' <summary>
        ''' One connection object lives as long as the instance; Open and OpenThread close it and
        ''' reopen it with the rebuilt string.
        ''' </summary>
        Private _NetConnection As New SQLiteConnection
        Private _Command As SQLiteCommand
        Private _Transaction As SQLiteTransaction
        ''' <summary>
        ''' In seconds; only OpenThread uses it, as its wait limit.
        ''' </summary>
        Private _ConnectionTimeout As Int64 = 10
        Private _pwd As String = ""
        Private _Version As String = "3"
        Private _DataSource As String = ""
        Private _ConnectionString As String = ""
        Private _NetConnectionString As String = ""

        ''' <summary>
        ''' Set by BeginTrans and cleared by CommitTrans or RollBackTrans; Execute and recordsets
        ''' opened with Connection=True bind their commands to it.
        ''' </summary>
        Public Property NetTransaction As SQLiteTransaction
            Get
                Return _Transaction
            End Get
            Set(value As SQLiteTransaction)
                _Transaction = value
            End Set
        End Property
        Public Property NetConnection As SQLiteConnection
            Get
                Return _NetConnection
            End Get
            Set(value As SQLiteConnection)
                _NetConnection = value
            End Set
        End Property
        ''' <summary>
        ''' This setter and the Version, pwd and DataSource setters each rebuild NetConnectionString
        ''' at once.
        ''' </summary>
        Public Property ConnectionTimeout As Long
            Get
                Return _ConnectionTimeout
            End Get
            Set(value As Long)
                _ConnectionTimeout = value
                MontarConexao()
            End Set
        End Property
        Public Property pwd As String
            Get
                Return _pwd
            End Get
            Set(value As String)
                _pwd = value
                MontarConexao()
            End Set
        End Property
        Public Property Version As String
            Get
                Return _Version
            End Get
            Set(value As String)
                _Version = value
                MontarConexao()
            End Set
        End Property
        Public Property DataSource As String
            Get
                Return _DataSource
            End Get
            Set(value As String)
                _DataSource = value
                MontarConexao()
            End Set
        End Property
        Private Sub MontarConexao()
            ' Only data source, version, date format, a non-empty password and pooling go into the
            ' string; the timeout is not written. Open calls this, so a NetConnectionString assigned
            ' directly is replaced on open. Only the Data Source and password parsed from it are
            ' kept. Pooling reflects the byPooling of the last Open.
            _NetConnectionString = "Data Source=" + _DataSource + ";Version=" + _Version + ";datetimeformat=CurrentCulture;"
            If _pwd <> "" Then
                _NetConnectionString = _NetConnectionString + "Password=" + _pwd + ";"
            End If
            If _Pooling Then
                _NetConnectionString = "Pooling=True;" + _NetConnectionString
            End If
        End Sub

        ''' <summary>
        ''' Only the "Data Source=" and "Password=" parts are read, with case-sensitive keys;
        ''' NetConnectionString is rebuilt from them at the next property set or Open.
        ''' </summary>
        Public Shadows Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
                CarregarConnectionString()
            End Set
        End Property
        ''' <summary>
        ''' The assigned string is used as it stands until MontarConexao rebuilds it; its data
        ''' source and password are also parsed out.
        ''' </summary>
        Public Shadows Property NetConnectionString As String
            Get
                Return _NetConnectionString
            End Get
            Set(value As String)
                _NetConnectionString = value
                CarregarNetConnectionString()
            End Set
        End Property
        Private Sub CarregarNetConnectionString()
            Dim t() As String = Split(_NetConnectionString, ";")
            Dim i As Long
            For i = 0 To UBound(t)
                ' Keys match case-insensitively; Mid from position 10 drops the key, so
                ' "Password=abc" gives "abc".
                If LCase(Left(t(i), 9)) = "password=" Then
                    _pwd = Mid(t(i), 10)
                End If
                ' Only the spelling with one space, "data source=", is recognised.
                If LCase(Left(t(i), 12)) = "data source=" Then
                    _DataSource = Mid(t(i), 13)
                End If
            Next
        End Sub
        Private Sub CarregarConnectionString()
            Dim t() As String = Split(_ConnectionString, ";")
            Dim i As Long
            For i = 0 To UBound(t)
                If Left(t(i), 12) = "Data Source=" Then
                    _DataSource = Mid(t(i), 13)
                End If
                If Left(t(i), 9) = "Password=" Then
                    _pwd = Mid(t(i), 10)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Reports the real connection state (1 open, 0 otherwise), not _State.
        ''' </summary>
        Public ReadOnly Property State As Byte
            Get
                Try
                    If _NetConnection.State = ConnectionState.Open Then
                        Return 1
                    Else
                        Return 0
                    End If
                Catch ex As Exception
                    Return 0
                End Try
            End Get
        End Property
        Private _State As Byte = 0
        Private _ConnectionCount As Short = 0

        ''' <summary>
        ''' Closing first lets Open be called again with new pooling or settings on the same object;
        ''' an empty string still reaches SQLiteConnection.Open after the message box.
        ''' </summary>
        Public Sub Open(Optional ByVal byContador As Short = 0, Optional ByVal byTeste As Boolean = False, Optional ByVal byPooling As Boolean = False)

            If _NetConnectionString = "" Then
                MsgBox("Conection string vazio para comando: open")
            End If

            _NetConnection.Close()
            _ConnectionCount = byContador
            _Pooling = byPooling
            _Test = byTeste
            MontarConexao()
            _NetConnection.ConnectionString = _NetConnectionString
            _NetConnection.Open()
            ' This command is reused by every Execute(Source) on the shared connection.
            _Command = _NetConnection.CreateCommand
            _Command.Connection = _NetConnection
            _State = 1
            AplicarPragmasConcorrencia()

        End Sub
        ''' <summary>
        ''' Same steps as Open, but the connection is opened on a background thread so the call can
        ''' give up after ConnectionTimeout seconds.
        ''' </summary>
        Public Sub OpenThread(Optional ByVal byContador As Short = 0, Optional ByVal byTeste As Boolean = False, Optional ByVal byPooling As Boolean = False)

            If _NetConnectionString = "" Then
                MsgBox("Conection string vazio para comando: open")
            End If

            Dim q As New QuickOpen

            _NetConnection.Close()
            _ConnectionCount = byContador
            _Pooling = byPooling
            _Test = byTeste
            MontarConexao()
            _NetConnection.ConnectionString = _NetConnectionString
            q.cd(_NetConnection, CInt(_ConnectionTimeout))

            _Command = _NetConnection.CreateCommand
            _Command.Connection = _NetConnection
            _State = 1
            AplicarPragmasConcorrencia()

        End Sub

        ''' <summary>
        ''' busy_timeout makes statements wait up to 10000 ms for a lock before failing, and WAL
        ''' lets readers work alongside one writer; WAL mode is stored in the database file. Any
        ''' error is ignored, so the open still succeeds.
        ''' </summary>
        Private Sub AplicarPragmasConcorrencia()
            Try
                If _NetConnection Is Nothing OrElse _NetConnection.State <> ConnectionState.Open Then
                    Exit Sub
                End If
                Using cmd As SQLiteCommand = _NetConnection.CreateCommand
                    cmd.CommandText = "PRAGMA busy_timeout = 10000;"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "PRAGMA journal_mode = WAL;"
                    cmd.ExecuteNonQuery()
                End Using
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Used once per OpenThread call; its fields carry the result from the worker thread back
        ''' to cd.
        ''' </summary>
        Private Class QuickOpen
            ''' <summary>
            ''' Started by the worker thread, so the wait in cd counts from the moment that thread
            ''' begins.
            ''' </summary>
            Dim sw As Stopwatch = New Stopwatch()
            Dim connectSuccess As Boolean = False
            Dim openError As Exception
            Dim conn As SQLiteConnection

            Public Sub cd(byConn As SQLiteConnection, timeout As Integer)
                conn = byConn
                Dim thread1 As Threading.Thread = New Threading.Thread(New Threading.ThreadStart(AddressOf ThreadQuickOpen))
                thread1.IsBackground = True
                thread1.Start()

                ' Polls every millisecond until the thread ends or the limit passes; timeout 10
                ' allows up to 10000 ms.
                While timeout * 1000 > sw.ElapsedMilliseconds
                    If thread1.Join(1) Then
                        Exit While
                    End If
                End While

                ' A failed Open inside the thread raises its own exception; a real timeout raises
                ' the one below. After a timeout the background thread keeps trying to open.
                If connectSuccess = False Then
                    If openError IsNot Nothing Then
                        Throw openError
                    End If
                    Throw New System.Exception("Tempo para conexão exedido.")
                End If
            End Sub
            Public Sub ThreadQuickOpen()
                Try
                    sw.Start()
                    conn.Open()
                    connectSuccess = True
                Catch ex As Exception
                    openError = ex
                End Try
            End Sub
        End Class
        ''' <summary>
        ''' Disposes the shared command and closes the connection; a pending transaction reference
        ''' is left in place.
        ''' </summary>
        Public Sub Close()
            If _Command IsNot Nothing Then
                _Command.Dispose()
            End If
            _NetConnection.Close()
            _State = 0
        End Sub
        Dim _Test As Boolean = False
        Dim _Pooling As Boolean = False
        ''' <summary>
        ''' Needs a prior Open, since it reuses _Command; setting Transaction each time binds or
        ''' unbinds it to the current transaction. CommandTimeout is in seconds.
        ''' </summary>
        Public Shadows Sub Execute(Source As String)
            If _NetConnectionString = "" Then
                MsgBox("Conection string vazio para comando: " & Source)
            End If
            _Command.Transaction = _Transaction
            _Command.CommandText = Source
            _Command.CommandTimeout = 5000
            _Command.ExecuteNonQuery()
        End Sub
        ''' <summary>
        ''' With Connection False the statement runs on a new connection built from
        ''' NetConnectionString, outside any transaction, closed when done.
        ''' </summary>
        Public Shadows Sub Execute(Source As String, Connection As Boolean)
            If Connection = True Then
                Call Execute(Source)
            Else
                Using con As New SQLiteConnection(NetConnectionString)
                    Using cmd As New SQLiteCommand(Source, con)
                        con.Open()
                        cmd.CommandTimeout = 5000
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End If
        End Sub
        ''' <summary>
        ''' Only one transaction is tracked; calling again replaces the stored reference.
        ''' </summary>
        Public Shadows Sub BeginTrans()
            _Transaction = _NetConnection.BeginTransaction
        End Sub
        ''' <summary>
        ''' Clearing the reference makes later Execute calls run outside a transaction.
        ''' </summary>
        Public Shadows Sub CommitTrans()
            _Transaction.Commit()
            _Transaction = Nothing
        End Sub
        Public Shadows Sub RollBackTrans()
            _Transaction.Rollback()
            _Transaction = Nothing
        End Sub
    End Class
    ''' <summary>
    ''' Connection contract; ConnectionSQLite in this file has no Implements clause for it, and here
    ''' Open defaults byPooling to True where ConnectionSQLite.Open defaults it to False.
    ''' </summary>
    Public Interface ConnectionX
        ReadOnly Property State As Byte
        Property Server As String
        Property uid As String
        Property pwd As String
        Property ConnectionString As String
        Property Database As String
        Property NetConnection As SQLiteConnection
        Property NetConnectionString As String
        Property ConnectionTimeout As Long
        Property NetTransaction As SQLiteTransaction
        Sub Open(Optional ByVal byContador As Short = 0, Optional ByVal byTeste As Boolean = False, Optional ByVal byPooling As Boolean = True)
        Sub Close()
        Sub Execute(Source As String)
        Sub BeginTrans()
        Sub CommitTrans()
    End Interface
End Class
