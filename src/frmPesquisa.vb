Imports Namtuk
Imports TextBox
Imports SQLiteData

Public Class frmPesquisa

    Dim Regs As Integer
    ''' <summary>
    ''' Holds the filter fragment that MONTA_TEXTO builds and that ExecutarFiltro and
    ''' mnuComandoSQL_Click place between Pesquisar.glSql2 and Pesquisar.glSql3. It starts with "
    ''' and " when glSql2 has text, starts with " where " when glSql2 is blank, and is empty when
    ''' the search text is empty.
    ''' </summary>
    Dim Condicao As String
    ''' <summary>
    ''' Returns the result of ExecutarFiltro. It is False when list mode skips text that is too
    ''' short or when the query raises an error.
    ''' </summary>
    Public Function ExecutaComando() As Boolean
        ExecutaComando = False
        If ExecutarFiltro() = False Then
            Exit Function
        End If
        ExecutaComando = True
    End Function
    ''' <summary>
    ''' Focusing the grid sends typed characters to grdGrid_KeyPress, which builds the search text.
    ''' </summary>
    Private Sub frmPesquisa_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        grdGrid.Focus()

    End Sub

    ''' <summary>
    ''' Esc closes the form. F1 to F9 select the Nth column among indexes 0 to 9 whose width in
    ''' wsColLargura is above zero.
    ''' </summary>
    Private Sub frmPesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim FuncaoApertada As Byte
        Dim CampoProcura As Byte

        If e.KeyCode = Keys.Escape Then
            Call Fechar()
            Exit Sub
        End If

        If e.KeyCode = Keys.F1 Then CampoProcura = 1
        If e.KeyCode = Keys.F2 Then CampoProcura = 2
        If e.KeyCode = Keys.F3 Then CampoProcura = 3
        If e.KeyCode = Keys.F4 Then CampoProcura = 4
        If e.KeyCode = Keys.F5 Then CampoProcura = 5
        If e.KeyCode = Keys.F6 Then CampoProcura = 6
        If e.KeyCode = Keys.F7 Then CampoProcura = 7
        If e.KeyCode = Keys.F8 Then CampoProcura = 8
        If e.KeyCode = Keys.F9 Then CampoProcura = 9
        ' Only columns with a positive width are counted. For example, with widths 0, 900, 1200
        ' for indexes 0 to 2, F1 selects index 1 and F2 selects index 2.
        If CampoProcura > 0 Then
            For I As Byte = 0 To 9
                If Pesquisar.wsColLargura(I) > 0 Then
                    FuncaoApertada += 1
                    If CampoProcura = FuncaoApertada Then
                        Combo1.SelectedIndex = I
                        Exit For
                    End If
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Builds the grid columns and Combo1 from the Pesquisar arrays and binds an empty result to
    ''' get the column types. It then runs the first query, sizes the form, and can preload the
    ''' search text.
    ''' </summary>
    Public Sub CarregaGrid()

        ' Reads the "large list" flag saved under the current caption. When the caption is empty,
        ' the menu keeps its current check state.
        If Pesquisar.wsCaption <> "" Then
            mnuListaGrande.Checked = GetSetting("SISTEMAS DRANOLIX", "PESQUISA", Pesquisar.wsCaption, False)
        End If

        ' When glListaGrande is 1, AtualizaGrid shows no rows while Text1 is empty, and
        ' MONTA_TEXTO defers filtering to Timer1 instead of querying on every key.
        If mnuListaGrande.Checked = True Then
            Pesquisar.glListaGrande = 1
        Else
            Pesquisar.glListaGrande = 0
        End If

        Dim I As Short
        Dim Conta As Integer
        ' A digit N is appended as N zeros to set the decimal places. For example, header "2Valor"
        ' gives the format "###,###,##0.00".
        Dim WsFormat As String = "###,###,##0."

        Conta = 0

        Combo1.Items.Clear()
        Me.Text = Pesquisar.wsCaption
        If gltblFilial("UF") = "SC" Then
            Me.Text &= " - MENU FISCAL INACESSÍVEL NESTA TELA"
        End If
        grdGrid.Columns.Clear()
        grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
        grdGrid.ForeColor = Color.Black

        grdGrid.AutoGenerateColumns = False
        grdGrid.AllowUserToAddRows = False
        grdGrid.AllowUserToDeleteRows = False
        grdGrid.AllowUserToResizeRows = False
        grdGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Blue
        grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGrid.RowHeadersVisible = False
        grdGrid.MultiSelect = False

        ' Cleared so that decimal counts from an earlier load do not remain for columns that now
        ' have no numeric prefix.
        Array.Clear(Pesquisar.wsColHeadDecimal, 0, Pesquisar.wsColHeadDecimal.Length)

        I = 0
        ' A leading digit in a header marks a numeric column and gives its decimal count. For such
        ' headers the digit is stripped and wsColHead is overwritten with the stripped text, so
        ' the prefix is gone if this loop runs again.
        For I = 0 To 19
            If Pesquisar.wsColHead(I) <> "" Then
                grdGrid.Columns.Add(Pesquisar.wsColField(I), Mid(Pesquisar.wsColHead(I), 2, Len(Pesquisar.wsColHead(I))))
                With grdGrid.Columns(I)
                    .ReadOnly = True
                    .DataPropertyName = Pesquisar.wsColField(I)
                    ' Stored widths are divided by 15. For example, 1500 becomes a 100-pixel
                    ' column.
                    .Width = Pesquisar.wsColLargura(I) / 15
                    If IsNumeric(Strings.Left(Pesquisar.wsColHead(I), 1)) Then
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' A "0" prefix right-aligns the column without setting a number format.
                        If Strings.Left(Pesquisar.wsColHead(I), 1) > 0 Then
                            .DefaultCellStyle.Format = WsFormat & StrDup(CShort(Strings.Left(Pesquisar.wsColHead(I), 1)), "0")
                        End If
                        Pesquisar.wsColHeadDecimal(I) = Strings.Left(Pesquisar.wsColHead(I), 1)
                        Pesquisar.wsColHead(I) = Mid(Pesquisar.wsColHead(I), 2, Len(Pesquisar.wsColHead(I)))
                    End If
                    .HeaderText = Pesquisar.wsColHead(I)
                End With
                Combo1.Items.Add(Pesquisar.wsColHead(I))
                Conta += Pesquisar.wsColLargura(I)
                ' Preselects the search column whose field name matches glPesquisarPor.
                If Pesquisar.wsNameField(I) = Pesquisar.glPesquisarPor Then
                    Combo1.SelectedIndex = I
                End If
            End If

        Next I

        ' Falls back to the first column when no field matched.
        If Combo1.SelectedIndex = -1 Then
            Combo1.SelectedIndex = 0
        End If

        ' Stays empty unless Retornar stores the first cell of the chosen row, so closing without
        ' a choice returns an empty code.
        Pesquisar.glCodigo = ""

        ' When wsSelecao has entries, the selection label and Combo2 are shown. Setting
        ' SelectedIndex to 0 requires Combo2 to already contain items.
        If Pesquisar.wsSelecao(0, 0) <> "" Then
            I = 0
            Do While Pesquisar.wsSelecao(I, 0) <> ""
                If IsNumeric(Mid(Pesquisar.wsSelecao(I, 0), 1, 1)) Then
                Else
                End If
                I += 1
            Loop

            lblSelecao.Visible = True
            Combo2.Visible = True
            Combo2.SelectedIndex = 0

        End If

        ' The " where 1 = 0" query returns the column schema with no rows. Binding it lets
        ' MONTA_TEXTO read each column's data type. Errors here are ignored. mSelect is expected
        ' to end before any WHERE clause, because both this line and MONTA_TEXTO append one.
        On Error Resume Next
        Dim rsPesquisa As New RecordsetSQLite


        If Pesquisar.glWebService Then
            rsPesquisa.OpenService(Pesquisar.mSelect & " where 1 = 0 ", "ListaPesquisa", Pesquisar.glBase, False, True)
        Else
            rsPesquisa.Open(Pesquisar.mSelect & " where 1 = 0 ", dbGeralLite, True, 0, 10, 0)
        End If

        grdGrid.DataSource = rsPesquisa.DataTable

        On Error GoTo 0


        ' Loads the unfiltered list. In large-list mode with empty text, AtualizaGrid clears the
        ' grid instead of querying.
        AtualizaGrid(Pesquisar.mSelect & Pesquisar.glSql2 & Pesquisar.glSql3)

        ' With no preferred field, the second header is used when its field name is set, and
        ' otherwise the first header.
        If Trim(Pesquisar.glPesquisarPor) = "" Then
            If Pesquisar.wsNameField(1) <> "" Then
                Combo1.Text = Pesquisar.wsColHead(1)
            Else
                Combo1.Text = Pesquisar.wsColHead(0)
            End If

        End If

        ' Conta is the sum of the column widths, clamped to a minimum of 6795. For example, 3000
        ' becomes 6795, giving (6795+450)/15 = 483 pixels. Any sum above 11100 gives 740+27 = 767
        ' pixels.
        If Conta < 6795 Then
            Conta = 6795
        End If
        If Conta > 11100 Then
            Me.Width = 11100 / 15 + 405 / 15
        Else
            Me.Width = (Conta + 450) / 15
        End If

        ' A preset search text is applied through MONTA_TEXTO(0). The 0 rebuilds the filter
        ' without appending a character.
        If Pesquisar.glPesquisa <> "" Then
            Text1.Text = Pesquisar.glPesquisa
            MONTA_TEXTO(0)

        Else
        End If

    End Sub

    ''' <summary>
    ''' Runs bySQL through the web service or the local SQLite connection, binds the resulting
    ''' DataTable and shows the record count. In large-list mode with empty text, it clears the grid
    ''' and count without querying.
    ''' </summary>
    Public Sub AtualizaGrid(ByRef bySQL As String)


        If Text1.Text = "" Then
            If Pesquisar.glListaGrande = 1 Then
                cmdAguarde.Visible = False
                Cursor.Current = Cursors.Default
                txtRegistros.Text = ""
                grdGrid.DataSource = Nothing
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        cmdAguarde.Visible = True
        cmdAguarde.Refresh()
        ' On error, the wait indicator is hidden and Timer1 is stopped so a pending deferred
        ' filter does not run again. The error number and text are then shown.
        On Error GoTo ErrHand
        Dim rsPesquisa As New RecordsetSQLite

        If Pesquisar.glWebService Then
            rsPesquisa.OpenService(bySQL, "ListaPesquisa", Pesquisar.glBase, False, True)
        Else
            rsPesquisa.Open(bySQL, dbGeralLite, True, 0, 10, 0)
        End If
        grdGrid.DataSource = rsPesquisa.DataTable
        txtRegistros.Text = rsPesquisa.RecordCount

        cmdAguarde.Visible = False

        Cursor.Current = Cursors.Default

        On Error GoTo 0
        Exit Sub
ErrHand:
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False

        cmdAguarde.Visible = False
        MsgBox(Err.Number & "-" & Err.Description, vbCritical, "Atenção: Tente fechar e abrir novamente a lista.")

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Code 39 (apostrophe) is ignored, 8 removes the last character, and 0 only rebuilds Condicao
    ''' from the current text. Any other code is appended as a character.
    ''' </summary>
    Private Sub MONTA_TEXTO(ByVal wsCodChar As Byte)
        Dim WsTexto As String
        Dim WsTipo As String = ""

        If wsCodChar = 39 Then
            Exit Sub
        End If
        If wsCodChar = 8 Then ' Backspace
            If Len(Text1.Text) > 0 Then
                Text1.Text = Strings.Left(Text1.Text, Len(Text1.Text) - 1)
            End If
        Else
            If wsCodChar <> 0 Then
                Text1.Text = Text1.Text & Chr(wsCodChar)
            End If
        End If

        ' Text that starts with % waits for a closing %. For example, "%abc" returns here and
        ' "%abc%" continues. A lone "%" also returns.
        If Strings.Left(Text1.Text, 1) = "%" Then
            If Strings.Right(Text1.Text, 1) <> "%" Or Len(Text1.Text) = 1 Then
                Exit Sub
            End If
        End If

        ' In LIKE mode a leading % is added and spaces become wildcards, so "joao silva" becomes
        ' "%joao%silva". Quotes are then doubled, which covers text that arrives from glPesquisa
        ' or from the saved last search.
        If glPesquisaLikeAtivo Then
            WsTexto = Replace(Text1.Text, "%", "%")
            WsTexto = "%" & Replace(WsTexto, " ", "%")
        Else
            WsTexto = Text1.Text
        End If
        WsTexto = Replace(WsTexto, "'", "''")


        ' The type comes from the DataTable bound in CarregaGrid. An unbound column gives an empty
        ' type and falls to Case Else.
        If Len(WsTexto) > 0 Then
            If grdGrid.Columns(Combo1.SelectedIndex).IsDataBound = False Then
                WsTipo = ""
            Else
                ' Mono leaves ValueType empty on a bound column; its DataTable column has the type.
                WsTipo = CType(grdGrid.DataSource, DataTable).Columns(grdGrid.Columns(Combo1.SelectedIndex).DataPropertyName).DataType.Name
            End If

            ' Text in glSql2 means a WHERE clause already exists, so the condition is appended
            ' with " and ". Otherwise it opens with " where ". Every branch matches the typed text
            ' as a prefix by adding "%" after it.
            If Len(Trim(Pesquisar.glSql2)) > 0 Then
                Select Case WsTipo
                    Case "String"
                        ' Replacing "like" adds a case- and accent-insensitive collation before
                        ' the comparison.
                        Condicao = " and " & Pesquisar.wsNameField(Combo1.SelectedIndex) & " like '" & WsTexto & "%'"
                        Condicao = Replace(Condicao, "like", "collate Latin1_General_CI_AI like")
                    ' Dates are compared as text in style 103 (dd/mm/yyyy), so "05/03" matches
                    ' dates starting with that day and month.
                    Case "DateTime"
                        Condicao = " and convert(nvarchar(10)," & Pesquisar.wsNameField(Combo1.SelectedIndex) & ",103) like '" & WsTexto & "%'"
                    ' Typed numbers in Brazilian format are converted. For example, "1.234,5"
                    ' becomes "1234.5", which is matched against the money value cast to text.
                    Case "Decimal"
                        WsTexto = Replace(WsTexto, ".", "")
                        WsTexto = Replace(WsTexto, ",", ".")
                        Condicao = " and cast(CAST(" & Pesquisar.wsNameField(Combo1.SelectedIndex) & " AS money) as nvarchar(50)) like '" & WsTexto & "%'"
                    Case Else
                        ' The service path compares through an nvarchar conversion with the
                        ' collation. The local path casts to text.
                        If Pesquisar.glWebService Then
                            Condicao = " and convert(nvarchar(100)," & Pesquisar.wsNameField(Combo1.SelectedIndex) & ") like '" & WsTexto & "%'"
                            Condicao = Replace(Condicao, "like", "collate Latin1_General_CI_AI like")
                        Else
                            Condicao = " and cast(" & Pesquisar.wsNameField(Combo1.SelectedIndex) & " as text) like '" & WsTexto & "%'"
                        End If
                End Select
            Else
                Select Case WsTipo
                    ' Accents are stripped from the column with nested REPLACE calls and from the
                    ' typed text with the .Replace chain. For example, "ação" becomes "aCAo", and
                    ' the collation then ignores case.
                    Case "String"
                        Condicao = " where cast(" &
                        "REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(" & Pesquisar.wsNameField(Combo1.SelectedIndex) & ", 'ç', 'c'), 'Ç', 'C'), 'á', 'a'), 'Á', 'A'), 'é', 'e'), 'É', 'E'), 'í', 'i'), 'Í', 'I'), 'ó', 'o'), 'Ó', 'O'), 'ú', 'u'), 'Ú', 'U'), 'â', 'a'), 'Â', 'A'), 'ê', 'e'), 'Ê', 'E'), 'î', 'i'), 'Î', 'I'), 'ô', 'o'), 'Ô', 'O'), 'û', 'u'), 'Û', 'U'), 'ã', 'a'), 'Ã', 'A'), 'õ', 'o'), 'Õ', 'O')"
                        Condicao &= " as text)"
                        Condicao &= " like '"
                        Condicao &= WsTexto.Replace("ç", "Ç").Replace("Ç", "C").Replace("á", "Á").Replace("Á", "A").Replace("é", "É").Replace("É", "E").Replace("í", "Í").Replace("Í", "I").Replace("ó", "Ó").Replace("Ó", "O").Replace("ú", "Ú").Replace("Ú", "U").Replace("â", "Â").Replace("Â", "A").Replace("ê", "Ê").Replace("Ê", "E").Replace("î", "Î").Replace("Î", "I").Replace("ô", "Ô").Replace("Ô", "O").Replace("û", "Û").Replace("Û", "U").Replace("ã", "Ã").Replace("Ã", "A").Replace("õ", "Õ").Replace("Õ", "O")
                        Condicao &= "%'"
                        Condicao = Replace(Condicao, "like", "collate Latin1_General_CI_AI like")
                    Case "DateTime"
                        Condicao = " where convert(nvarchar(10)," & Pesquisar.wsNameField(Combo1.SelectedIndex) & ",103) like '" & WsTexto & "%'"
                    Case "Decimal"
                        WsTexto = Replace(WsTexto, ".", "")
                        WsTexto = Replace(WsTexto, ",", ".")
                        Condicao = " where cast(CAST(" & Pesquisar.wsNameField(Combo1.SelectedIndex) & " AS money) as nvarchar(50)) like '" & WsTexto & "%'"
                    Case Else
                        ' Here the typed text only has its accented lower-case letters raised to
                        ' upper case, while the column side has its accents removed.
                        Condicao = " where cast(" &
                        "REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(" & Pesquisar.wsNameField(Combo1.SelectedIndex) & ", 'ç', 'c'), 'Ç', 'C'), 'á', 'a'), 'Á', 'A'), 'é', 'e'), 'É', 'E'), 'í', 'i'), 'Í', 'I'), 'ó', 'o'), 'Ó', 'O'), 'ú', 'u'), 'Ú', 'U'), 'â', 'a'), 'Â', 'A'), 'ê', 'e'), 'Ê', 'E'), 'î', 'i'), 'Î', 'I'), 'ô', 'o'), 'Ô', 'O'), 'û', 'u'), 'Û', 'U'), 'ã', 'a'), 'Ã', 'A'), 'õ', 'o'), 'Õ', 'O')"
                        Condicao &= " as text)"
                        Condicao &= " like '"
                        Condicao &= WsTexto.Replace("ç", "Ç").Replace("á", "Á").Replace("é", "É").Replace("í", "Í").Replace("ó", "Ó").Replace("ú", "Ú").Replace("â", "Â").Replace("ê", "Ê").Replace("î", "Î").Replace("ô", "Ô").Replace("û", "Û").Replace("ã", "Ã").Replace("õ", "Õ")
                        Condicao &= "%'"
                End Select
            End If
        Else
            Condicao = ""
        End If

        ' In large-list mode, Timer1 is disabled and re-enabled to restart its interval, so the
        ' query runs once after typing pauses. A lone "%" does not start it. Otherwise the filter
        ' runs on every keystroke.
        If Pesquisar.glListaGrande = 1 Then
            If Text1.Text <> "%" Then
                Timer1.Enabled = False
                Timer1.Enabled = True

            End If
        Else
            ExecutarFiltro()
        End If


    End Sub

    ''' <summary>
    ''' Builds the SQL in frmPesquisaComando.txtProcura and runs it. The text is rebuilt from
    ''' Condicao only when that box is empty, so callers clear it first. Text left there by the SQL
    ''' command window is run as it stands.
    ''' </summary>
    Public Function ExecutarFiltro() As Boolean
        ExecutarFiltro = False

        ' In large-list mode, partial text shorter than nDigitosPesquisa returns False without a
        ' query. For example, with 3 digits, "ab" is skipped and "abc" runs.
        If Pesquisar.glListaGrande = 1 Then
            If Len(Text1.Text) > 0 And Len(Text1.Text) < Pesquisar.nDigitosPesquisa Then
                'Se existir caractere digitado tem que ser maior que numero de digitos para pesquisa
                Exit Function
            End If
        End If


        If Len(frmPesquisaComando.txtProcura.Text) = 0 Then
            frmPesquisaComando.txtProcura.Text = Pesquisar.mSelect & Pesquisar.glSql2 & Condicao & Pesquisar.glSql3
        Else
        End If
        frmPesquisaComando.txtProcura.Text = Trim(frmPesquisaComando.txtProcura.Text)
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo ErrHand

        ' Only text beginning with SELECT is sent to AtualizaGrid. Any other text runs nothing but
        ' still returns True.
        If UCase(Strings.Left(frmPesquisaComando.txtProcura.Text, 6)) = "SELECT" Then
            AtualizaGrid(frmPesquisaComando.txtProcura.Text)
        Else
        End If

        ExecutarFiltro = True
        Cursor.Current = Cursors.Default
        On Error GoTo 0
        Exit Function
ErrHand:
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False

        cmdAguarde.Visible = False
        MsgBox(Err.Number & "-" & Err.Description, vbCritical, "Atenção: Tente fechar e abrir novamente a lista.")

        On Error GoTo 0


    End Function

    ''' <summary>
    ''' Runs the deferred filter once, then disables the timer until MONTA_TEXTO starts it again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ExecutarFiltro()

        Timer1.Enabled = False


    End Sub


    ''' <summary>
    ''' Clicking a header makes it the search column. Errors, such as a click while data is loading,
    ''' are ignored.
    ''' </summary>
    Private Sub grdGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdGrid.ColumnHeaderMouseClick

        On Error Resume Next   ' Clicks durante o processo são ignorados
        Combo1.Text = Pesquisar.wsColHead(e.ColumnIndex)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Enter returns the selected row, and the Left and Right keys are suppressed.
    ''' </summary>
    Private Sub grdGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles grdGrid.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call Retornar()
            e.Handled = True
        Else

            If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
                e.Handled = True

            Else
                ' Ctrl recalls the field index and text saved by GravaUltimaPesquisa. It runs the
                ' filter at once and stops the timer that MONTA_TEXTO may have started.
                If e.KeyCode = Keys.ControlKey And e.Control = True Then
                    On Error Resume Next
                    'Ultima Pesquisa
                    Combo1.SelectedIndex = CInt(glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "UltimaPesquisaCampo", dbLocalLite), 0))
                    On Error GoTo 0
                    Text1.Text = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "UltimaPesquisa", dbLocalLite), "")
                    If Text1.Text <> "" Then
                        frmPesquisaComando.txtProcura.Text = ""
                        MONTA_TEXTO(0)
                        ExecutarFiltro()
                        Timer1.Enabled = False
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Code 16 and Enter (13) are ignored here, since Enter is handled in grdGrid_KeyDown, and Esc
    ''' (27) closes the form. An asterisk (42) becomes % (37) to act as a wildcard. txtProcura is
    ''' cleared so that ExecutarFiltro rebuilds the query from the new Condicao.
    ''' </summary>
    Private Sub grdGrid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdGrid.KeyPress

        Dim tecla As Integer

        tecla = Asc(e.KeyChar)
        If tecla = 16 Then
            Exit Sub
        End If
        If tecla = 27 Then
            Call Fechar()
            Exit Sub
        End If
        If tecla = 13 Then
            Exit Sub
        ElseIf tecla = 42 Then
            tecla = 37
        End If
        frmPesquisaComando.txtProcura.Text = ""
        Call MONTA_TEXTO(tecla)
        tecla = 0

    End Sub
    ''' <summary>
    ''' Saves the search text and column index to local SQLite for the Ctrl recall in
    ''' grdGrid_KeyDown. Only Retornar calls it, so only searches that end in a selection are
    ''' remembered.
    ''' </summary>
    Public Sub GravaUltimaPesquisa()

        GravaEntradaPadraoSQLite(glCommander, "UltimaPesquisa", Text1.Text, dbLocalLite, 0)
        GravaEntradaPadraoSQLite(glCommander, "UltimaPesquisaCampo", Combo1.SelectedIndex, dbLocalLite, 0)

    End Sub

    ''' <summary>
    ''' Toggles the mode and saves it under the caption. The list is not requeried, so the change
    ''' applies from the next keystroke or the next load.
    ''' </summary>
    Private Sub mnuListaGrande_Click(sender As Object, e As EventArgs) Handles mnuListaGrande.Click
        mnuListaGrande.Checked = Not mnuListaGrande.Checked
        SaveSetting("SISTEMAS DRANOLIX", "PESQUISA", Pesquisar.wsCaption, mnuListaGrande.Checked)
        If mnuListaGrande.Checked = True Then
            Pesquisar.glListaGrande = 1
        Else
            Pesquisar.glListaGrande = 0
        End If


    End Sub


    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Call Retornar()

    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Call Fechar()
    End Sub

    Private Sub mnuSair_Click(sender As Object, e As EventArgs) Handles mnuSair.Click
        Call Fechar()
    End Sub

    ''' <summary>
    ''' Turns off large-list mode for this session only, without saving it. It clears the text and
    ''' filters and then queries mSelect plus glSql3. glSql2 becomes " ", which Trim treats as
    ''' empty, so later filters start with " where ".
    ''' </summary>
    Private Sub MostrarTodosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarTodosToolStripMenuItem.Click
        Pesquisar.glListaGrande = 0

        Condicao = ""
        frmPesquisaComando.txtProcura.Text = ""
        Text1.Text = ""
        Pesquisar.glSql2 = " "
        Call ExecutarFiltro()

    End Sub

    ''' <summary>
    ''' Compares the upper-cased input with SenhaAdministrador(). On a match, it seeds the editor
    ''' with the current query when the editor is empty. The editor's text is then used by
    ''' ExecutarFiltro while it stays non-empty.
    ''' </summary>
    Private Sub mnuComandoSQL_Click(sender As Object, e As EventArgs) Handles mnuComandoSQL.Click
        Dim Senha As String
        Senha = InputBox("Informe a senha", "Senha para comando SQL")
        ' Atenção: Acesso restrito ao administrador do Banco de Dados.
        If Senha = "" Then
            Exit Sub
        End If
        If UCase(Senha) <> SenhaAdministrador() Then
            MsgBox("SENHA INVÁLIDA. Acesso restrito ao administrador do Banco de Dados !", vbInformation, "Mensagem")
            Exit Sub
        End If

        Text1.Text = ""
        If frmPesquisaComando.txtProcura.Text.Length = 0 Then
            frmPesquisaComando.txtProcura.Text = Pesquisar.mSelect & Pesquisar.glSql2 & Condicao & Pesquisar.glSql3
        End If
        frmPesquisaComando.ShowDialog()

    End Sub

    Private Sub grdGrid_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grdGrid.MouseDoubleClick
        Call Retornar()
    End Sub
    ''' <summary>
    ''' Needs at least one row and a non-empty first cell in the selected row. It saves the last
    ''' search, stores that cell in glCodigo for the caller and closes the form.
    ''' </summary>
    Public Sub Retornar()

        If grdGrid.RowCount > 0 Then
            If grdGrid.SelectedRows(0).Cells(0).Value.ToString <> "" Then
                Call GravaUltimaPesquisa()
                Pesquisar.glCodigo = grdGrid.SelectedRows(0).Cells(0).Value
                Call Fechar()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Closing raises FormClosed, which closes the virtual keyboard.
    ''' </summary>
    Public Sub Fechar()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns focus to the grid so typing keeps feeding MONTA_TEXTO.
    ''' </summary>
    Private Sub Combo1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged
        grdGrid.Focus()
    End Sub

    ''' <summary>
    ''' The virtual keyboard opens on load and again on clicks in the grid or in Text1.
    ''' </summary>
    Private Sub frmPesquisa_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = glCaldaRioCor
        AbrirTecladoVirtual()
    End Sub

    Private Sub frmPesquisa_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FecharTecladoVirtual()
    End Sub

    Private Sub grdGrid_Click(sender As Object, e As EventArgs) Handles grdGrid.Click
        AbrirTecladoVirtual()
    End Sub

    Private Sub Text1_Click(sender As Object, e As EventArgs) Handles Text1.Click
        AbrirTecladoVirtual()
    End Sub
End Class
