' Stand-in for the maker's TextBox.Net control library: only TextBoxEx, with the members CaldaRio's designers and code use.
Imports System.Globalization

Namespace TextBox.Net

    ''' <summary>
    ''' A validating text box: number kinds (TipoCampo) take only digits, sign and decimal separator and
    ''' show CasasDecimais decimals; Mascara ("__/__/____") shows the mask and fills its "_" places;
    ''' colours follow focus and Obrigatorio; Enter moves on when SimularEnter.
    ''' (Here a bare "TextBox" is this namespace, so the base is written in full.)
    ''' </summary>
    Public Class TextBoxEx
        Inherits System.Windows.Forms.TextBox

        ''' <summary>Kinds by range: text below 100, integer 100-199, decimal 200 and above.</summary>
        Public Enum TipoCampoConstants
            TYPE_NAO_DEFINIDO = 0 : Texto = 1 : ecTexto = 2 : [String] = 3 : Caracter = 4 : CampoTexto = 5 : campoString = 6
            TC_TEXTO = 7 : tpCampoCaracter = 8 : tpText = 9 : txTexto = 10 : Varchar = 11 : NormalConst = 12
            Inteiro = 100 : InteiroConst = 101 : ecInteiroPositivo = 102 : Numerico_inteiro = 103 : tcFirebirdInteger = 104 : tpInteger = 105
            Numerico = 200 : Numero = 201 : campoNumerico = 202 : Decimal1 = 203 : netDbl = 204 : NumericoComVirgula = 205
            TCDecimal = 206 : tpCampoMonetario = 207 : tpCampoNumerico = 208 : tpNumero = 209 : TypeNumber = 210
        End Enum

        Private _mascara As String = ""
        Private _destinoFoco As Control

        Public Property TipoCampo As TipoCampoConstants
        Public Property CasasDecimais As Byte
        Public Property Obrigatorio As Boolean
        Public Property MinLength As Integer
        Public Property PermiteNegativo As Boolean
        Public Property SimularEnter As Boolean
        Public Property ValorPadrao As String = ""
        ''' <summary>The field's caption, used in messages.</summary>
        Public Property Aver As String = ""
        Public Property BackColorFocus As Color = Color.Empty
        Public Property BackColorNormal As Color = Color.Empty
        Public Property BackColorObrigatorio As Color = Color.Empty
        ' Look-up settings, used by ProcuraCadastro.
        ' The credentials the library sends to the central service, the same as the program's (Service.glUsr/glPwd).
        Private Const UsuarioServico As String = "DranolixAPP"
        Private Const SenhaServico As String = "<SERVICE_PASSWORD>"
        Public Property Base As Object
        Public Property Service As Object
        Public Property SQLite As Boolean
        Public Property Sql As String = ""
        Public Property ListaPesquisa As String = ""
        Public Property Tabela As Object
        Public Property txtNome As Control
        Public Property DBCampo As String = ""
        Public Property CampoTela As String = ""
        Public Property Existe As Boolean

        ''' <summary>"_" marks a place to fill; other characters are kept. Setting it on an empty box shows it.</summary>
        Public Property Mascara As String
            Get
                Return _mascara
            End Get
            Set(value As String)
                Dim vazio As Boolean = Text = "" OrElse Text = _mascara
                _mascara = If(value, "")
                If vazio Then Text = _mascara
            End Set
        End Property

        ''' <summary>A number box given no text shows its ValorPadrao ("0"), so it always holds a number.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = If(EhNumero AndAlso _mascara = "" AndAlso String.IsNullOrEmpty(value), ValorPadrao, value)
            End Set
        End Property

        Private ReadOnly Property EhNumero As Boolean
            Get
                Return TipoCampo >= TipoCampoConstants.Inteiro
            End Get
        End Property

        ''' <summary>Number kinds: a Decimal (a Long for integers with no decimals) from Text; otherwise Text.</summary>
        Public Property Value As Object
            Get
                If Not EhNumero OrElse _mascara <> "" Then Return Text
                Dim numero As Decimal
                If Text.Trim() = "" Then numero = 0 Else If Not Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, numero) Then Return Text
                If TipoCampo < TipoCampoConstants.Numerico AndAlso CasasDecimais = 0 Then Return CLng(Math.Round(numero))
                Return numero
            End Get
            Set(value As Object)
                Dim s As String = If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value, CultureInfo.CurrentCulture))
                If _mascara <> "" Then
                    Text = ComMascara(s)
                ElseIf EhNumero AndAlso s.Trim() <> "" AndAlso IsNumeric(value) Then
                    Text = CDec(value).ToString(If(CasasDecimais > 0, "0." & New String("0"c, CasasDecimais), "0"), CultureInfo.CurrentCulture)
                Else
                    Text = s
                End If
            End Set
        End Property

        ' Fills the mask's "_" places with the letters and digits of s (s already in mask form is kept).
        Private Function ComMascara(s As String) As String
            If s.Length = _mascara.Length OrElse s = "" Then Return If(s = "", _mascara, s)
            Dim letras = s.Where(Function(c) Char.IsLetterOrDigit(c)).GetEnumerator()
            Return String.Concat(_mascara.Select(Function(m) If(m = "_"c AndAlso letras.MoveNext(), letras.Current, m)))
        End Function

        ' The typed characters: Text without the mask's fixed characters and unfilled places.
        Private Function Conteudo() As String
            If _mascara = "" OrElse Text.Length <> _mascara.Length Then Return Text.Trim()
            Return String.Concat(Text.Where(Function(c, i) _mascara(i) = "_"c AndAlso c <> "_"c))
        End Function

        ''' <summary>Checks the rules and, when one fails, tells the operator and takes the focus.</summary>
        Public Function Verifica() As Boolean
            Dim nome As String = If(Aver <> "", Aver, Name)
            Dim texto As String = Conteudo()
            Dim numero As Decimal = 0
            Dim ehNumeroValido As Boolean = EhNumero AndAlso _mascara = "" AndAlso Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, numero)
            ' In an obligatory number field 0 counts as not filled in (the defaults are "0", "0,00").
            If Obrigatorio AndAlso (texto = "" OrElse (ehNumeroValido AndAlso numero = 0)) Then Return Falha("O campo " & nome & " é obrigatório.")
            If texto <> "" AndAlso texto.Length < MinLength Then Return Falha("O campo " & nome & " deve ter no mínimo " & MinLength & " caracteres.")
            If ehNumeroValido AndAlso numero < 0 AndAlso Not PermiteNegativo Then Return Falha("O campo " & nome & " não pode ser negativo.")
            If NaoEncontrado() Then Return Falha(nome & " " & texto & " não cadastrado.")
            Return True
        End Function

        ' A code of a local look-up (empty or 0 is none) that is not found.
        Private Function NaoEncontrado() As Boolean
            Dim numero As Decimal
            If Not TemPesquisa() OrElse Conteudo() = "" OrElse (EhNumero AndAlso _mascara = "" AndAlso Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, numero) AndAlso numero = 0) Then Return False
            ProcuraCadastro()
            Return Not Existe
        End Function

        ' A look-up on the local base (SQLite, Sql); the central service's is asked by the forms themselves.
        Private Function TemPesquisa() As Boolean
            Return SQLite AndAlso Sql <> "" AndAlso Base IsNot Nothing
        End Function

        Private Function Falha(mensagem As String) As Boolean
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Atenção")
            ' From the message loop, once a focus change under way (LostFocus) is over: taken at once, Mono's change
            ' goes on after it, the field loses the focus again and is refused again.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub()
                                                                      If CanFocus Then Focus()
                                                                      SelecionaTexto()
                                                                  End Sub))
            Return False
        End Function

        Public Sub SetaPadrao()
            Text = If(_mascara <> "", _mascara, ValorPadrao)
        End Sub

        Public Sub SelecionaTexto()
            SelectionStart = 0
            SelectionLength = Text.Length
        End Sub

        ''' <summary>
        ''' Looks the typed code up with Sql (its "?" takes the code): Tabela becomes the row found, txtNome
        ''' shows its Nome and Existe says whether one was found. With SQLite, Base holds the connection
        ''' string; otherwise Service is the program's central-service client and Base the back-office
        ''' database, asked with OpenClient (reply: GZip of DataTable.WriteXml with its schema).
        ''' </summary>
        Public Sub ProcuraCadastro()
            Dim tabelaLida As New DataTable
            If SQLite Then
                Using conexao As New System.Data.SQLite.SQLiteConnection(CStr(Base)), comando As New System.Data.SQLite.SQLiteCommand(Sql, conexao)
                    comando.Parameters.AddWithValue(Nothing, Conteudo())
                    conexao.Open()
                    Using leitor = comando.ExecuteReader()
                        tabelaLida.Load(leitor)
                    End Using
                End Using
            Else
                ' The code goes in as a quoted literal; the back office compares it as it would a parameter.
                Dim consulta As String = Sql.Replace("?", "'" & Conteudo().Replace("'", "''") & "'")
                Dim resposta As Byte() = Service.OpenClient(UsuarioServico, SenhaServico, 0, Guid.NewGuid(), consulta, "Tabela", CStr(Base), 0)
                Using memoria As New IO.MemoryStream(resposta), gzip As New IO.Compression.GZipStream(memoria, IO.Compression.CompressionMode.Decompress)
                    tabelaLida.ReadXml(gzip)
                End Using
            End If
            Existe = tabelaLida.Rows.Count > 0
            Tabela = If(Existe, tabelaLida.Rows(0), Nothing)
            If txtNome IsNot Nothing Then txtNome.Text = If(Existe AndAlso tabelaLida.Columns.Contains("Nome"), Convert.ToString(tabelaLida.Rows(0)("Nome")), "")
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            If Not BackColorFocus.IsEmpty Then BackColor = BackColorFocus
            If _mascara <> "" AndAlso Text = "" Then Text = _mascara
            MyBase.OnEnter(e)
        End Sub

        ' Leaving the field looks its code up (Existe, Tabela, txtNome).
        Protected Overrides Sub OnLeave(e As EventArgs)
            If TemPesquisa() Then ProcuraCadastro()
            If Obrigatorio AndAlso Not BackColorObrigatorio.IsEmpty Then
                BackColor = BackColorObrigatorio
            ElseIf Not BackColorNormal.IsEmpty Then
                BackColor = BackColorNormal
            End If
            MyBase.OnLeave(e)
        End Sub

        ' WM_KILLFOCUS: wParam is the window that takes the focus.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = &H8 Then _destinoFoco = Control.FromHandle(m.WParam)
            MyBase.WndProc(m)
        End Sub

        ' A local look-up's code is looked up before the form's LostFocus handlers read its row (Tabela), and LostFocus
        ' is not raised for a code not found: going to another control of the form, Verifica refuses it (its message,
        ' the focus back); going out of the form (closing it, a message box) nothing is said.
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            If NaoEncontrado() Then
                If _destinoFoco IsNot Nothing AndAlso _destinoFoco.FindForm() Is FindForm() Then Verifica()
                Return
            End If
            MyBase.OnLostFocus(e)
        End Sub

        ' After the form's own handlers: Enter moves to the next control when SimularEnter.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse e.KeyCode <> Keys.Enter OrElse e.Modifiers <> Keys.None OrElse Not SimularEnter OrElse Multiline Then Return
            e.SuppressKeyPress = True
            If Focused Then
                Dim formulario As Form = FindForm()
                If formulario IsNot Nothing Then formulario.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        ' After the form's own handlers (which may change KeyChar): masks and number kinds filter the key.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse [ReadOnly] Then Return
            Dim c As Char = e.KeyChar
            If Char.IsControl(c) AndAlso c <> ControlChars.Back Then Return
            If _mascara <> "" Then
                e.Handled = True
                TeclaNaMascara(c)
            ElseIf EhNumero AndAlso Not Char.IsDigit(c) AndAlso c <> ControlChars.Back Then
                Dim separador As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim aceita As Boolean = (c = "-"c AndAlso PermiteNegativo AndAlso Not Text.Contains("-")) OrElse
                    (c.ToString() = separador AndAlso (CasasDecimais > 0 OrElse TipoCampo >= TipoCampoConstants.Numerico) AndAlso Not TextoSemSelecao().Contains(separador))
                e.Handled = Not aceita
            End If
        End Sub

        Private Function TextoSemSelecao() As String
            Return Text.Remove(SelectionStart, SelectionLength)
        End Function

        ' A character fills the next "_" place from the caret; Backspace empties the place before it.
        Private Sub TeclaNaMascara(c As Char)
            ' With all the text selected (or no mask shown yet) typing starts again on the empty mask.
            Dim tudo As Boolean = SelectionLength >= Text.Length OrElse Text.Length <> _mascara.Length
            Dim atual As Char() = If(tudo, _mascara, Text).ToCharArray()
            Dim p As Integer = If(tudo, 0, SelectionStart)
            If c = ControlChars.Back AndAlso tudo Then
                Text = _mascara
                Return
            ElseIf c = ControlChars.Back Then
                p -= 1
                Do While p >= 0 AndAlso _mascara(p) <> "_"c : p -= 1 : Loop
                If p < 0 Then Return
                atual(p) = "_"c
            Else
                If Not Char.IsLetterOrDigit(c) OrElse (EhNumero AndAlso Not Char.IsDigit(c)) Then Return
                Do While p < _mascara.Length AndAlso _mascara(p) <> "_"c : p += 1 : Loop
                If p >= _mascara.Length Then Return
                atual(p) = c
                p += 1
            End If
            Text = New String(atual)
            SelectionStart = p
        End Sub
    End Class

End Namespace
