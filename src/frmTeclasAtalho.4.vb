' Shortcut-help form whose buttons and keys trigger an action on whichever screen fNomeTela names.
' Each button's Click passes its AccessibleName to ProcessaEvento, and a caller passing a numeric
' key code takes a path that first checks the code against the buttons' names; CodigoTecla turns
' either form into a Keys value. ProcessaEvento then hides the form, and either leaves the code in
' pbTecla for the sale and payment screens or calls the named screen's own ProcessaEvento, before
' closing the form. Each button's GotFocus and LostFocus both call InverteCorBotao on it, so every
' focus change produces a pair of calls. Only cmd14A can instead end the application, when
' glTerminalSelfCheckout is nonzero.
Partial Public Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' cmd1_Click to cmd13_Click are bound to cmd1A to cmd13A by their Handles clauses. The
    ''' button's AccessibleName alone decides the action, so an empty or unlisted name makes
    ''' CodigoTecla's Enum.Parse throw.
    ''' </summary>
    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd1A.Click
        ProcessaEvento(cmd1A.AccessibleName)
    End Sub

    Private Sub cmd2_Click(sender As Object, e As EventArgs) Handles cmd2A.Click
        ProcessaEvento(cmd2A.AccessibleName)
    End Sub

    Private Sub cmd3_Click(sender As Object, e As EventArgs) Handles cmd3A.Click
        ProcessaEvento(cmd3A.AccessibleName)
    End Sub

    Private Sub cmd4_Click(sender As Object, e As EventArgs) Handles cmd4A.Click
        ProcessaEvento(cmd4A.AccessibleName)
    End Sub

    Private Sub cmd5_Click(sender As Object, e As EventArgs) Handles cmd5A.Click
        ProcessaEvento(cmd5A.AccessibleName)
    End Sub

    Private Sub cmd6_Click(sender As Object, e As EventArgs) Handles cmd6A.Click
        ProcessaEvento(cmd6A.AccessibleName)
    End Sub

    Private Sub cmd7_Click(sender As Object, e As EventArgs) Handles cmd7A.Click
        ProcessaEvento(cmd7A.AccessibleName)
    End Sub

    Private Sub cmd8_Click(sender As Object, e As EventArgs) Handles cmd8A.Click
        ProcessaEvento(cmd8A.AccessibleName)
    End Sub

    Private Sub cmd9_Click(sender As Object, e As EventArgs) Handles cmd9A.Click
        ProcessaEvento(cmd9A.AccessibleName)
    End Sub

    Private Sub cmd10_Click(sender As Object, e As EventArgs) Handles cmd10A.Click
        ProcessaEvento(cmd10A.AccessibleName)
    End Sub

    Private Sub cmd11_Click(sender As Object, e As EventArgs) Handles cmd11A.Click
        ProcessaEvento(cmd11A.AccessibleName)
    End Sub

    Private Sub cmd12_Click(sender As Object, e As EventArgs) Handles cmd12A.Click
        ProcessaEvento(cmd12A.AccessibleName)
    End Sub

    Private Sub cmd13_Click(sender As Object, e As EventArgs) Handles cmd13A.Click
        ProcessaEvento(cmd13A.AccessibleName)
    End Sub

    ''' <summary>
    ''' From here the numbering shifts: cmd14_Click to cmd26_Click handle cmd1B to cmd13B, so go by
    ''' the Handles clause, not the method name, to find a B button's handler.
    ''' </summary>
    Private Sub cmd14_Click(sender As Object, e As EventArgs) Handles cmd1B.Click
        ProcessaEvento(cmd1B.AccessibleName)
    End Sub

    Private Sub cmd15_Click(sender As Object, e As EventArgs) Handles cmd2B.Click
        ProcessaEvento(cmd2B.AccessibleName)
    End Sub

    Private Sub cmd16_Click(sender As Object, e As EventArgs) Handles cmd3B.Click
        ProcessaEvento(cmd3B.AccessibleName)
    End Sub

    Private Sub cmd17_Click(sender As Object, e As EventArgs) Handles cmd4B.Click
        ProcessaEvento(cmd4B.AccessibleName)
    End Sub

    Private Sub cmd18_Click(sender As Object, e As EventArgs) Handles cmd5B.Click
        ProcessaEvento(cmd5B.AccessibleName)
    End Sub

    Private Sub cmd19_Click(sender As Object, e As EventArgs) Handles cmd6B.Click
        ProcessaEvento(cmd6B.AccessibleName)
    End Sub

    Private Sub cmd20_Click(sender As Object, e As EventArgs) Handles cmd7B.Click
        ProcessaEvento(cmd7B.AccessibleName)
    End Sub

    Private Sub cmd21_Click(sender As Object, e As EventArgs) Handles cmd8B.Click
        ProcessaEvento(cmd8B.AccessibleName)
    End Sub

    Private Sub cmd22_Click(sender As Object, e As EventArgs) Handles cmd9B.Click
        ProcessaEvento(cmd9B.AccessibleName)
    End Sub

    Private Sub cmd23_Click(sender As Object, e As EventArgs) Handles cmd10B.Click
        ProcessaEvento(cmd10B.AccessibleName)
    End Sub

    Private Sub cmd24_Click(sender As Object, e As EventArgs) Handles cmd11B.Click
        ProcessaEvento(cmd11B.AccessibleName)
    End Sub

    Private Sub cmd25_Click(sender As Object, e As EventArgs) Handles cmd12B.Click
        ProcessaEvento(cmd12B.AccessibleName)
    End Sub

    Private Sub cmd26_Click(sender As Object, e As EventArgs) Handles cmd13B.Click
        ProcessaEvento(cmd13B.AccessibleName)
    End Sub


    ''' <summary>
    ''' These are the focus handlers for cmd1A to cmd13A. GotFocus and LostFocus make the same
    ''' InverteCorBotao call, so any change to that call affects both halves of every focus change.
    ''' </summary>
    Private Sub cmd1_GotFocus(sender As Object, e As EventArgs) Handles cmd1A.GotFocus
        InverteCorBotao(cmd1A)
    End Sub

    Private Sub cmd2_GotFocus(sender As Object, e As EventArgs) Handles cmd2A.GotFocus
        InverteCorBotao(cmd2A)
    End Sub

    Private Sub cmd3_GotFocus(sender As Object, e As EventArgs) Handles cmd3A.GotFocus
        InverteCorBotao(cmd3A)
    End Sub

    Private Sub cmd4_GotFocus(sender As Object, e As EventArgs) Handles cmd4A.GotFocus
        InverteCorBotao(cmd4A)
    End Sub

    Private Sub cmd5_GotFocus(sender As Object, e As EventArgs) Handles cmd5A.GotFocus
        InverteCorBotao(cmd5A)
    End Sub

    Private Sub cmd6_GotFocus(sender As Object, e As EventArgs) Handles cmd6A.GotFocus
        InverteCorBotao(cmd6A)
    End Sub

    Private Sub cmd7_GotFocus(sender As Object, e As EventArgs) Handles cmd7A.GotFocus
        InverteCorBotao(cmd7A)
    End Sub

    Private Sub cmd8_GotFocus(sender As Object, e As EventArgs) Handles cmd8A.GotFocus
        InverteCorBotao(cmd8A)
    End Sub

    Private Sub cmd9_GotFocus(sender As Object, e As EventArgs) Handles cmd9A.GotFocus
        InverteCorBotao(cmd9A)
    End Sub

    Private Sub cmd10_GotFocus(sender As Object, e As EventArgs) Handles cmd10A.GotFocus
        InverteCorBotao(cmd10A)
    End Sub

    Private Sub cmd11_GotFocus(sender As Object, e As EventArgs) Handles cmd11A.GotFocus
        InverteCorBotao(cmd11A)
    End Sub

    Private Sub cmd12_GotFocus(sender As Object, e As EventArgs) Handles cmd12A.GotFocus
        InverteCorBotao(cmd12A)
    End Sub

    Private Sub cmd13_GotFocus(sender As Object, e As EventArgs) Handles cmd13A.GotFocus
        InverteCorBotao(cmd13A)
    End Sub

    ''' <summary>
    ''' cmd14_GotFocus to cmd26_GotFocus again serve cmd1B to cmd13B, with the same offset as the
    ''' Click handlers.
    ''' </summary>
    Private Sub cmd14_GotFocus(sender As Object, e As EventArgs) Handles cmd1B.GotFocus
        InverteCorBotao(cmd1B)
    End Sub

    Private Sub cmd15_GotFocus(sender As Object, e As EventArgs) Handles cmd2B.GotFocus
        InverteCorBotao(cmd2B)
    End Sub

    Private Sub cmd16_GotFocus(sender As Object, e As EventArgs) Handles cmd3B.GotFocus
        InverteCorBotao(cmd3B)
    End Sub

    Private Sub cmd17_GotFocus(sender As Object, e As EventArgs) Handles cmd4B.GotFocus
        InverteCorBotao(cmd4B)
    End Sub

    Private Sub cmd18_GotFocus(sender As Object, e As EventArgs) Handles cmd5B.GotFocus
        InverteCorBotao(cmd5B)
    End Sub

    Private Sub cmd19_GotFocus(sender As Object, e As EventArgs) Handles cmd6B.GotFocus
        InverteCorBotao(cmd6B)
    End Sub

    Private Sub cmd20_GotFocus(sender As Object, e As EventArgs) Handles cmd7B.GotFocus
        InverteCorBotao(cmd7B)
    End Sub

    Private Sub cmd21_GotFocus(sender As Object, e As EventArgs) Handles cmd8B.GotFocus
        InverteCorBotao(cmd8B)
    End Sub

    Private Sub cmd22_GotFocus(sender As Object, e As EventArgs) Handles cmd9B.GotFocus
        InverteCorBotao(cmd9B)
    End Sub

    Private Sub cmd23_GotFocus(sender As Object, e As EventArgs) Handles cmd10B.GotFocus
        InverteCorBotao(cmd10B)
    End Sub

    Private Sub cmd24_GotFocus(sender As Object, e As EventArgs) Handles cmd11B.GotFocus
        InverteCorBotao(cmd11B)
    End Sub

    Private Sub cmd25_GotFocus(sender As Object, e As EventArgs) Handles cmd12B.GotFocus
        InverteCorBotao(cmd12B)
    End Sub

    Private Sub cmd26_GotFocus(sender As Object, e As EventArgs) Handles cmd13B.GotFocus
        InverteCorBotao(cmd13B)
    End Sub

    ''' <summary>
    ''' LostFocus mirrors GotFocus one for one; a button wired to only one of the two events would
    ''' get an unmatched InverteCorBotao call.
    ''' </summary>
    Private Sub cmd1_LostFocus(sender As Object, e As EventArgs) Handles cmd1A.LostFocus
        InverteCorBotao(cmd1A)
    End Sub

    Private Sub cmd2_LostFocus(sender As Object, e As EventArgs) Handles cmd2A.LostFocus
        InverteCorBotao(cmd2A)
    End Sub

    Private Sub cmd3_LostFocus(sender As Object, e As EventArgs) Handles cmd3A.LostFocus
        InverteCorBotao(cmd3A)
    End Sub

    Private Sub cmd4_LostFocus(sender As Object, e As EventArgs) Handles cmd4A.LostFocus
        InverteCorBotao(cmd4A)
    End Sub

    Private Sub cmd5_LostFocus(sender As Object, e As EventArgs) Handles cmd5A.LostFocus
        InverteCorBotao(cmd5A)
    End Sub

    Private Sub cmd6_LostFocus(sender As Object, e As EventArgs) Handles cmd6A.LostFocus
        InverteCorBotao(cmd6A)
    End Sub

    Private Sub cmd7_LostFocus(sender As Object, e As EventArgs) Handles cmd7A.LostFocus
        InverteCorBotao(cmd7A)
    End Sub

    Private Sub cmd8_LostFocus(sender As Object, e As EventArgs) Handles cmd8A.LostFocus
        InverteCorBotao(cmd8A)
    End Sub

    Private Sub cmd9_LostFocus(sender As Object, e As EventArgs) Handles cmd9A.LostFocus
        InverteCorBotao(cmd9A)
    End Sub

    Private Sub cmd10_LostFocus(sender As Object, e As EventArgs) Handles cmd10A.LostFocus
        InverteCorBotao(cmd10A)
    End Sub

    Private Sub cmd11_LostFocus(sender As Object, e As EventArgs) Handles cmd11A.LostFocus
        InverteCorBotao(cmd11A)
    End Sub

    Private Sub cmd12_LostFocus(sender As Object, e As EventArgs) Handles cmd12A.LostFocus
        InverteCorBotao(cmd12A)
    End Sub

    Private Sub cmd13_LostFocus(sender As Object, e As EventArgs) Handles cmd13A.LostFocus
        InverteCorBotao(cmd13A)
    End Sub

    Private Sub cmd14_LostFocus(sender As Object, e As EventArgs) Handles cmd1B.LostFocus
        InverteCorBotao(cmd1B)
    End Sub

    Private Sub cmd15_LostFocus(sender As Object, e As EventArgs) Handles cmd2B.LostFocus
        InverteCorBotao(cmd2B)
    End Sub

    Private Sub cmd16_LostFocus(sender As Object, e As EventArgs) Handles cmd3B.LostFocus
        InverteCorBotao(cmd3B)
    End Sub

    Private Sub cmd17_LostFocus(sender As Object, e As EventArgs) Handles cmd4B.LostFocus
        InverteCorBotao(cmd4B)
    End Sub

    Private Sub cmd18_LostFocus(sender As Object, e As EventArgs) Handles cmd5B.LostFocus
        InverteCorBotao(cmd5B)
    End Sub

    Private Sub cmd19_LostFocus(sender As Object, e As EventArgs) Handles cmd6B.LostFocus
        InverteCorBotao(cmd6B)
    End Sub

    Private Sub cmd20_LostFocus(sender As Object, e As EventArgs) Handles cmd7B.LostFocus
        InverteCorBotao(cmd7B)
    End Sub

    Private Sub cmd21_LostFocus(sender As Object, e As EventArgs) Handles cmd8B.LostFocus
        InverteCorBotao(cmd8B)
    End Sub

    Private Sub cmd22_LostFocus(sender As Object, e As EventArgs) Handles cmd9B.LostFocus
        InverteCorBotao(cmd9B)
    End Sub

    Private Sub cmd23_LostFocus(sender As Object, e As EventArgs) Handles cmd10B.LostFocus
        InverteCorBotao(cmd10B)
    End Sub

    Private Sub cmd24_LostFocus(sender As Object, e As EventArgs) Handles cmd11B.LostFocus
        InverteCorBotao(cmd11B)
    End Sub

    Private Sub cmd25_LostFocus(sender As Object, e As EventArgs) Handles cmd12B.LostFocus
        InverteCorBotao(cmd12B)
    End Sub

    Private Sub cmd26_LostFocus(sender As Object, e As EventArgs) Handles cmd13B.LostFocus
        InverteCorBotao(cmd13B)
    End Sub


    ''' <summary>
    ''' The later buttons, cmd14A to cmd16B, have handlers named after their controls and follow the
    ''' same Click, GotFocus, LostFocus pattern.
    ''' </summary>
    Private Sub cmd14B_Click(sender As Object, e As EventArgs) Handles cmd14B.Click
        ProcessaEvento(cmd14B.AccessibleName)
    End Sub
    Private Sub cmd14B_GotFocus(sender As Object, e As EventArgs) Handles cmd14B.GotFocus
        InverteCorBotao(cmd14B)
    End Sub

    Private Sub cmd14B_LostFocus(sender As Object, e As EventArgs) Handles cmd14B.LostFocus
        InverteCorBotao(cmd14B)
    End Sub
    ''' <summary>
    ''' Unlike the other buttons, cmd14A has a second role that depends on glTerminalSelfCheckout.
    ''' </summary>
    Private Sub cmd14A_Click(sender As Object, e As EventArgs) Handles cmd14A.Click

        ' With glTerminalSelfCheckout at 0 it behaves like any other button; any other value,
        ' negative included, takes the shutdown branch.
        If (glTerminalSelfCheckout = 0) Then
            ProcessaEvento(cmd14A.AccessibleName)
        Else
            ' On the shutdown path this handler never reaches ProcessaEvento, so pbTecla is left
            ' unset and this form is neither hidden nor closed here before
            ' PosteSelfCheckout.FinalizaPoste runs.
            Call PosteSelfCheckout.FinalizaPoste()
            Call PosteSelfCheckout.FinalizaPoste()
            ' The sale screen is disposed before Application.Exit, so the exit happens with that
            ' screen already gone.
            Call frmFrenteDeCaixaNova.Dispose()
            Call Windows.Forms.Application.Exit()
        End If

    End Sub

    Private Sub cmd14A_GotFocus(sender As Object, e As EventArgs) Handles cmd14A.GotFocus
        InverteCorBotao(cmd14A)
    End Sub

    Private Sub cmd14A_LostFocus(sender As Object, e As EventArgs) Handles cmd14A.LostFocus
        InverteCorBotao(cmd14A)
    End Sub

    Private Sub cmd15A_Click(sender As Object, e As EventArgs) Handles cmd15A.Click
        ProcessaEvento(cmd15A.AccessibleName)
    End Sub
    Private Sub cmd15A_GotFocus(sender As Object, e As EventArgs) Handles cmd15A.GotFocus
        InverteCorBotao(cmd15A)
    End Sub

    Private Sub cmd15A_LostFocus(sender As Object, e As EventArgs) Handles cmd15A.LostFocus
        InverteCorBotao(cmd15A)
    End Sub

    Private Sub cmd15B_Click(sender As Object, e As EventArgs) Handles cmd15B.Click
        ProcessaEvento(cmd15B.AccessibleName)
    End Sub
    Private Sub cmd15B_GotFocus(sender As Object, e As EventArgs) Handles cmd15B.GotFocus
        InverteCorBotao(cmd15B)
    End Sub

    Private Sub cmd15B_LostFocus(sender As Object, e As EventArgs) Handles cmd15B.LostFocus
        InverteCorBotao(cmd15B)
    End Sub

    Private Sub cmd16A_Click(sender As Object, e As EventArgs) Handles cmd16A.Click
        ProcessaEvento(cmd16A.AccessibleName)
    End Sub
    Private Sub cmd16A_GotFocus(sender As Object, e As EventArgs) Handles cmd16A.GotFocus
        InverteCorBotao(cmd16A)
    End Sub

    Private Sub cmd16A_LostFocus(sender As Object, e As EventArgs) Handles cmd16A.LostFocus
        InverteCorBotao(cmd16A)
    End Sub


    Private Sub cmd16B_Click(sender As Object, e As EventArgs) Handles cmd16B.Click
        ProcessaEvento(cmd16B.AccessibleName)
    End Sub
    Private Sub cmd16B_GotFocus(sender As Object, e As EventArgs) Handles cmd16B.GotFocus
        InverteCorBotao(cmd16B)
    End Sub

    Private Sub cmd16B_LostFocus(sender As Object, e As EventArgs) Handles cmd16B.LostFocus
        InverteCorBotao(cmd16B)
    End Sub

    ''' <summary>
    ''' Runs the action of a shortcut on the screen fNomeTela: the buttons pass their
    ''' AccessibleName (e.g. "F2", "Y"), the KeyDown handler the key code as text (e.g. "112").
    ''' </summary>
    Public Sub ProcessaEvento(ByVal byTecla As String)
        ' Holds a Keys value as an Integer, with the Control bit possibly set, so the target
        ' screens receive one combined code.
        Dim vpTecla As Integer

        ' Numeric text such as "112" (Keys.F1) comes from key handling; "76" (Keys.L) with Ctrl
        ' held becomes 76 Or 131072 = 131148, the same value CodigoTecla gives "CTRL+L". The check
        ' that follows runs over every MyCommandButtonNET in pnItens with a non-empty
        ' AccessibleName; VB compares Nothing as "", so unnamed buttons are skipped. A named
        ' button whose name CodigoTecla cannot parse throws during that check.
        If IsNumeric(byTecla) Then
            ' KeyDown passes only the key code, so Ctrl is read here (CTRL+L).
            vpTecla = CInt(byTecla) Or (ModifierKeys And Keys.Control)

            ' Only a key the help lists acts; Down, Enter on a button or Ctrl alone leave it open.
            If Not pnItens.Controls.OfType(Of Namtuk.MyCommandButtonNET).Any(Function(vpBotao) vpBotao.AccessibleName <> "" AndAlso CodigoTecla(vpBotao.AccessibleName) = vpTecla) Then Exit Sub
        Else
            ' A button name is converted directly, without the membership check of the numeric
            ' path; for example "F2" gives Keys.F2, 113.
            vpTecla = CodigoTecla(byTecla)
        End If

        ' Hidden while the key's job runs and closed after it: a dialog the job opens from inside
        ' this handler after Close (FormClosing disposes the help) returns at once under Mono.
        Me.Hide()

        ' fNomeTela is compared with form names, so the screen that opens this help must set it to
        ' its own Name. A value that matches no branch still hides and closes the form without
        ' running anything.
        If fNomeTela = frmFrenteDeCaixaNova.Name Or fNomeTela = GetType(LayPagamento).Name Then
            ' The sale and payment screens run the key once this dialog has ended (their F1), so
            ' that leaving (ESC) is not started inside this dialog's loop, where Mono ignores it.
            pbTecla = vpTecla
        ElseIf fNomeTela = frmAbastecimento.Name Then
            ' frmAbastecimento's handler takes a second argument, which is passed as Nothing from
            ' here.
            frmAbastecimento.ProcessaEvento(vpTecla, Nothing)
        ElseIf fNomeTela = frmComanda.Name Then
            ' The comanda, customer and change-voucher screens get the code synchronously, while
            ' this form is hidden but not yet closed. An exception thrown there propagates out and
            ' skips the Close below.
            frmComanda.ProcessaEvento(vpTecla)
        ElseIf fNomeTela = frmCliente.Name Then
            frmCliente.ProcessaEvento(vpTecla)
        ElseIf fNomeTela = frmValeTroco.Name Then
            frmValeTroco.ProcessaEvento(vpTecla)
        End If

        ' Reached on every routing branch once the target screen's handler has returned.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The key code of a button's AccessibleName: "F1" to "F12" and the letters by name, Ç as
    ''' Keys.Oem1 (its key on the ABNT2 keyboard); "FecharCaldaRio" (self-checkout or customer
    ''' monitor) leaves the sale screen as ESC does.
    ''' </summary>
    Private Function CodigoTecla(ByVal byNome As String) As Integer
        ' The special cases come first because Keys has no member named "ESC", "DEL", "+" or "Ç";
        ' the enum's names are Escape, Delete, Add and Oem1.
        Select Case byNome
            ' Keys.Control (131072) Or Keys.L (76) gives 131148, a single code carrying both the
            ' modifier and the letter.
            Case "CTRL+L" : Return Keys.Control Or Keys.L
            ' Both names give Keys.Escape (27), so the target screen cannot tell which of them was
            ' used.
            Case "ESC", "FecharCaldaRio" : Return Keys.Escape
            Case "DEL" : Return Keys.Delete
            ' Keys.Add is the numeric keypad plus, 107, not the main-row plus key (Keys.Oemplus).
            Case "+" : Return Keys.Add
            Case "Ç" : Return Keys.Oem1
            ' Any other name must be spelled exactly as a Keys member, since Enum.Parse with no
            ' ignoreCase argument is case-sensitive; "F12" gives 123 and "Y" gives 89. An empty or
            ' unknown name throws ArgumentException, and the Object result is converted to Integer
            ' on return. A numeric string would also parse here, though ProcessaEvento sends those
            ' down its other path.
            Case Else : Return [Enum].Parse(GetType(Keys), byNome)
        End Select
    End Function

End Class
