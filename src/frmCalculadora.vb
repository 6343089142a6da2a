''' <summary>
''' A calculator form: digit, comma, operator, equals and clear buttons, plus the numeric keypad,
''' all feed the shared routines Incrementa, Operacao, Resultado and CE, which read and write the
''' same private fields. TextBox1 shows the entry being typed or the last result, and txtMemoria
''' shows the running expression kept in fMemoria. fResultado holds the left operand and fOperacao
''' the pending operator, which is applied when the next operator or equals arrives. Calculation is
''' chained strictly left to right, with no operator precedence.
''' </summary>
Public Class frmCalculadora
    'VARIÁVEIS PRIVADAS QUE SERÃO USADAS NESTE FORMULÁRIO
    Private fOperacao As String
    ''' <summary>
    ''' Expression text for txtMemoria, with operators padded by spaces, for example "12 + 3".
    ''' </summary>
    Private fMemoria As String
    ''' <summary>
    ''' Current entry kept as text; Resultado converts it implicitly to Double when doing the
    ''' arithmetic.
    ''' </summary>
    Private fUltimoValor As String
    Private fResultado As Double
    ''' <summary>
    ''' True while the display holds a result or a reset zero, so the next digit starts a new entry
    ''' instead of being appended.
    ''' </summary>
    Private fExibindoResultado As Boolean

    ''' <summary>
    ''' Each button handler passes its value on, then gives focus back to TextBox1 with the caret
    ''' placed after the last character.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Incrementa(0)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Incrementa(1)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Incrementa(2)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd3.Click
        Incrementa(3)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Incrementa(4)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd5.Click
        Incrementa(5)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd6.Click
        Incrementa(6)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd7.Click
        Incrementa(7)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd8.Click
        Incrementa(8)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmd9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd9.Click
        Incrementa(9)
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdVirgula_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVirgula.Click
        Incrementa(",")
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Full reset: clears the expression and the pending operator, shows 0, and leaves result mode
    ''' on so the next digit replaces the zero.
    ''' </summary>
    Private Sub cmdC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdC.Click
        fOperacao = ""
        fMemoria = ""
        fUltimoValor = 0
        fResultado = 0
        fExibindoResultado = True
        txtMemoria.Text = fMemoria
        TextBox1.Text = fResultado
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdCE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCE.Click
        CE()
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdSoma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSoma.Click
        Operacao("+")
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdSubtracao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubtracao.Click
        Operacao("-")
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdMultiplicacao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMultiplicacao.Click
        Operacao("*")
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdDivisao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDivisao.Click
        Operacao("/")
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    Private Sub cmdResultado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResultado.Click
        Resultado()
        TextBox1.Focus()
        TextBox1.SelectionStart = Len(TextBox1.Text)
    End Sub

    'FUNÇÕES E SUB-ROTINAS PRIVADAS QUE SERÃO USADAS NESTE FORMULÁRIO

    Private Sub Incrementa(ByVal byValor As String)

        ' While typing, an entry is capped at 10 characters: after "1234567890", another digit is
        ' ignored. The first digit after a result is always accepted.
        If Not fExibindoResultado AndAlso Len(fUltimoValor & byValor) > 10 Then
            Exit Sub
        End If

        'UM NÚMERO SÓ PODE TER UMA VÍRGULA
        If byValor = "," AndAlso Not fExibindoResultado AndAlso InStr(TextBox1.Text, ",") > 0 Then
            Exit Sub
        End If

        ' A comma that starts a new entry becomes "0,", so the display reads "0," rather than ",".
        If fExibindoResultado AndAlso byValor = "," Then byValor = "0,"
        fMemoria = fMemoria & byValor

        ' In result mode the new value replaces the display; otherwise it is appended to the
        ' display text, for example "12" plus 3 gives "123".
        If fExibindoResultado Then
            fUltimoValor = byValor
            fExibindoResultado = False
        Else
            fUltimoValor = TextBox1.Text & byValor
            fExibindoResultado = False
        End If
        TextBox1.Text = fUltimoValor
        txtMemoria.Text = fMemoria
    End Sub

    Private Sub Operacao(ByVal byOperacao As String)

        ' Pressing an operator with an empty expression first enters 0, so + gives "0 + ".
        If Len(fMemoria) = 0 Then Incrementa(0)

        ' If the expression already ends in an operator and its trailing space, only the operator
        ' is swapped: "5 + " then * gives "5 * ".
        If InStr(" + - / * ", Microsoft.VisualBasic.Right(fMemoria, 2)) Then
            fOperacao = byOperacao
            fMemoria = Microsoft.VisualBasic.Left(fMemoria, fMemoria.Length - 2) & byOperacao & " "

        Else
            If fOperacao = "" Then
                fOperacao = byOperacao
                fMemoria = fMemoria & " " & byOperacao & " "
                ' The first operator turns the current entry into the left operand.
                fResultado = fUltimoValor
                fExibindoResultado = True
            Else
                ' This applies the pending operator before the new one is stored: 2 + 3 * leaves
                ' fResultado at 5 with * pending. It is skipped when no new digits were typed.
                If fExibindoResultado = False Then Resultado()
                fOperacao = byOperacao
                fMemoria = fMemoria & " " & byOperacao & " "
            End If
        End If
        txtMemoria.Text = fMemoria
    End Sub

    Private Sub Resultado()

        ' Applies fOperacao to fResultado and the current entry, storing the outcome in
        ' fResultado.
        If fOperacao = "" Then fResultado = fUltimoValor
        If fOperacao = "+" Then fResultado = fResultado + fUltimoValor
        If fOperacao = "-" Then fResultado = fResultado - fUltimoValor
        If fOperacao = "*" Then fResultado = fResultado * fUltimoValor
        If fOperacao = "/" Then
            ' Division by zero gives 0 instead of infinity.
            If fUltimoValor = 0 Then
                fResultado = 0
            Else
                fResultado = fResultado / fUltimoValor
            End If
        End If
        ' A second equals repeats the last operation and appends it to the expression: 2 + 3 =
        ' shows 5, and pressing = again shows 8 with "2 + 3 + 3".
        If fExibindoResultado Then
            fMemoria = fMemoria & " " & fOperacao & " " & fUltimoValor
            txtMemoria.Text = fMemoria
        Else
            fExibindoResultado = True
        End If
        TextBox1.Text = fResultado
    End Sub

    Private Sub CE()
        ' Nothing to clear when the display is already zero.
        If TextBox1.Text = 0 Then Exit Sub
        ' In result mode only the display is reset, and the expression is kept.
        If fExibindoResultado Then
            TextBox1.Text = 0
        Else
            ' This removes the typed entry from the end of the expression, so "2 + 34" becomes "2
            ' + ", and returns to result mode so the next digit starts fresh.
            fMemoria = Microsoft.VisualBasic.Left(fMemoria, Len(fMemoria) - Len(TextBox1.Text))
            txtMemoria.Text = fMemoria
            fUltimoValor = 0
            TextBox1.Text = 0
            fExibindoResultado = True
        End If
    End Sub

    ''' <summary>
    ''' The numeric keypad mirrors the buttons: Enter acts as equals, Backspace as CE, and Escape
    ''' closes the form.
    ''' </summary>
    Private Sub frmCalculadora_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.NumPad0 Then Incrementa(0)
        If e.KeyCode = Keys.NumPad1 Then Incrementa(1)
        If e.KeyCode = Keys.NumPad2 Then Incrementa(2)
        If e.KeyCode = Keys.NumPad3 Then Incrementa(3)
        If e.KeyCode = Keys.NumPad4 Then Incrementa(4)
        If e.KeyCode = Keys.NumPad5 Then Incrementa(5)
        If e.KeyCode = Keys.NumPad6 Then Incrementa(6)
        If e.KeyCode = Keys.NumPad7 Then Incrementa(7)
        If e.KeyCode = Keys.NumPad8 Then Incrementa(8)
        If e.KeyCode = Keys.NumPad9 Then Incrementa(9)
        If e.KeyCode = Keys.Decimal Then Incrementa(",")

        If e.KeyCode = Keys.Add Then Operacao("+")
        If e.KeyCode = Keys.Divide Then Operacao("/")
        If e.KeyCode = Keys.Multiply Then Operacao("*")
        If e.KeyCode = Keys.Subtract Then Operacao("-")

        If e.KeyCode = Keys.Enter Then Resultado()
        If e.KeyCode = Keys.Back Then CE()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Starts in result mode so the first digit replaces the initial display rather than being
    ''' appended to it.
    ''' </summary>
    Private Sub frmCalculadora_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'DEFINE VARIÁVEL DE EXIBIR RESULTADO
        fExibindoResultado = True

        'NO ESTADO DE SANTA CATARINA AVISA QUE O MENU FISCAL NÃO ESTÁ ACESSÍVEL NESTA TELA
        If PDV.gltblFilial.Item("UF") = "SC" Then Me.Text = Me.Text + " MENU FISCAL INACESSÍVEL NESTA TELA"

    End Sub

    ''' <summary>
    ''' The form is disposed as soon as it is closed.
    ''' </summary>
    Private Sub frmCalculadora_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
