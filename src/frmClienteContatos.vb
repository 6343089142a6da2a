Imports CentralCompumate.Net
''' <summary>
''' Edits the contact list of one customer (pbCodCliente) in a grid and writes it back to the
''' Contato, ContatoTipo, Telefone and Email tables through the service layer. MontaGrid builds the
''' columns, adding a hidden TipoN column followed by a check box for each active contact type.
''' MostraDados fills one row per Contato record and copies each editable value into a hidden "Ant"
''' column, so later deletes can find the old Telefone and Email rows. Editing a cell flags its row
''' in the hidden Alterado column; on save, ValidaCampos must pass before Gravacao deletes and
''' reinserts every flagged row. After a save or a delete, GravaFone and GravarEmails rebuild the
''' summary phone, fax and e-mail columns of Forcli, and MostraDados reloads the grid, which clears
''' all flags.
''' </summary>
Public Class frmClienteContatos
    ''' <summary>
    ''' Customer code used by every query, insert and delete here; it must be set before the form is
    ''' shown, because Load already queries with it.
    ''' </summary>
    Public pbCodCliente As Long
    ''' <summary>
    ''' Compared with the branch country in ValidaCampos; when it differs and is above zero, the
    ''' phone digit-count rule is skipped.
    ''' </summary>
    Public pbCodigoPais As Integer

    ''' <summary>
    ''' Reused by Load and MostraDados; MostraDados walks its cursor to EOF while filling the grid.
    ''' </summary>
    Dim fTblContatos As New CentralCompumate.Net.Recordset
    ''' <summary>
    ''' Active contact types other than WhatsApp and Celular, loaded by MontaGrid; ValidaCampos and
    ''' Gravacao rewind it with MoveFirst for each row, because every walk leaves it at EOF.
    ''' </summary>
    Dim fTblTipos As New CentralCompumate.Net.Recordset

    Dim fContatoConcatenado As String
    Dim fFlag As Integer
    ''' <summary>
    ''' Set by any finished cell edit and cleared after a save; Fechar reads it to ask before an
    ''' Escape close.
    ''' </summary>
    Dim fRegistroAlterado As Boolean = False

    Private Sub frmClienteContatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The columns must exist before any row is added, so the grid is built first; the query
        ' below only decides whether there is anything to load, since MostraDados runs its own
        ' filtered query.
        MontaGrid()
        OpenService(fTblContatos, "SELECT * FROM Contato WHERE OrigemCodigo = " & pbCodCliente, "Contato", "GERAL", False, True, 0)
        If Not fTblContatos.EOF Then
            MostraDados()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database: columns first, then one row per contact with its
    ''' visible values, the "Ant" copies, the ticked type boxes and the Alterado flag set to 0.
    ''' </summary>
    Public Sub MostraDados()

        Dim vlrs As New CentralCompumate.Net.Recordset

        fContatoConcatenado = ""
        ' Rows are cleared before MontaGrid, so its Columns.Clear runs on an empty grid and a
        ' reload never mixes old rows with new ones.
        grdGridContatos.Rows.Clear()
        MontaGrid()

        ' Only contacts whose origin is ForCli for this customer, ordered by dataalt, so rows
        ' appear in the order of their last change.
        OpenService(fTblContatos, _
                       "select Controle, Contato, DDI, DDD, Fone, Email, DataNasc" & _
                       " from Contato" & _
                       " where OrigemTabela = 'ForCli' and OrigemCodigo = " & pbCodCliente & _
                       " Order by dataalt", "Contato", "GERAL", False, True, 0)

        ' i starts at 0 and always points at the row just appended, because the grid was emptied
        ' above and Rows.Add() appends at the end.
        Dim i As Integer
        While Not fTblContatos.EOF
            grdGridContatos.Rows.Add()
            grdGridContatos.Rows(i).Cells("Controle").Value = fTblContatos.Fields("Controle")

            grdGridContatos.Rows(i).Cells("Contato").Value = glCommander.ValNull(fTblContatos.Fields("Contato"), "")
            ' Each "Ant" column keeps the value as loaded; Gravacao and the delete click match the
            ' old Telefone and Email rows on these copies, so they must not follow the user's
            ' edits.
            grdGridContatos.Rows(i).Cells("ContatoAnt").Value = glCommander.ValNull(fTblContatos.Fields("Contato"), "")
            If glCommander.ValNull(fTblContatos.Fields("Contato"), "") <> "" Then
                fContatoConcatenado = fContatoConcatenado & glCommander.ValNull(fTblContatos.Fields("Contato"), "") & ","
            End If
            If fFlag = 1 Then
                If glCommander.ValNull(fTblContatos.Fields("Contato"), "") <> "" Then
                    fContatoConcatenado = fContatoConcatenado & glCommander.ValNull(fTblContatos.Fields("Contato"), "") & ","
                End If
            End If
            grdGridContatos.Rows(i).Cells("DDI").Value = glCommander.ValNull(fTblContatos.Fields("DDI"), "")
            grdGridContatos.Rows(i).Cells("DDIAnt").Value = glCommander.ValNull(fTblContatos.Fields("DDI"), "")

            grdGridContatos.Rows(i).Cells("DDD").Value = glCommander.ValNull(fTblContatos.Fields("DDD"), "")
            grdGridContatos.Rows(i).Cells("DDDAnt").Value = glCommander.ValNull(fTblContatos.Fields("DDD"), "")

            grdGridContatos.Rows(i).Cells("Fone").Value = glCommander.ValNull(fTblContatos.Fields("Fone"), "")
            grdGridContatos.Rows(i).Cells("FoneAnt").Value = glCommander.ValNull(fTblContatos.Fields("Fone"), "")

            grdGridContatos.Rows(i).Cells("Email").Value = glCommander.ValNull(fTblContatos.Fields("Email"), "")
            grdGridContatos.Rows(i).Cells("EmailAnt").Value = glCommander.ValNull(fTblContatos.Fields("Email"), "")

            ' One query per contact that fetches its links to active types only; each link's Tipo
            ' decides which check box is ticked.
            OpenService(vlrs, "Select ContatoTipo.* from ContatoTipo" & _
                      " inner join ContatoTipoCad on ContatoTipoCad.Codigo = ContatoTipo.Tipo " & _
                      " Where ContatoTipoCad.Inativo = 0" & _
                      " AND ContatoControle = " & fTblContatos.Fields("Controle"), "ContatoTipo", "GERAL", False, True, 0)

            Dim p As Integer = 0
            While Not vlrs.EOF
                ' Each hidden "TipoN" column sits directly before its check box, so the box is at
                ' ColumnIndex + 1: for Tipo 6 the hidden Tipo6 column has index 11 and the
                ' WhatsApp box at index 12 gets ticked.
                p = grdGridContatos.Rows(i).Cells("Tipo" & vlrs.Fields("Tipo")).ColumnIndex
                grdGridContatos.Rows(i).Cells(p + 1).Value = True
                vlrs.MoveNext()
            End While
            ' Loaded rows start unflagged, so Gravacao leaves them alone until an edit sets
            ' Alterado to 1.
            grdGridContatos.Rows(i).Cells("Alterado").Value = 0
            ' Only a value that is a date is shown, as dd/MM/yyyy; a null birth date leaves the
            ' cell empty.
            If IsDate(fTblContatos.Fields("DataNasc")) Then
                grdGridContatos.Rows(i).Cells("DataNasc").Value = Format(glCommander.ValNull(fTblContatos.Fields("DataNasc"), ""), "dd/MM/yyyy")
            End If
            i += 1
            fTblContatos.MoveNext()
        End While
        fFlag = 2
    End Sub

    ''' <summary>
    ''' Opens the add-contact dialog modally and hands it this form and the customer; the grid is
    ''' reloaded after the dialog closes so it shows what is now in the database.
    ''' </summary>
    Private Sub cmdAdicionar_Click(sender As Object, e As EventArgs) Handles cmdAdicionar.Click
        Dim TBL As New frmClienteAdicionarContato
        TBL.pbCodigoPais = frmCliente.txtPais.Text
        TBL.pbCodCliente = Me.pbCodCliente
        TBL.pbContatos = Me
        TBL.ShowDialog()

        MostraDados()
    End Sub

    ''' <summary>
    ''' A failed validation leaves the form open with the grid as typed, so the user can correct it
    ''' and save again.
    ''' </summary>
    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        If ValidaCampos() = False Then
            Exit Sub
        End If

        Gravacao()

        ' Closed before it is disposed, so the dialog ends and the customer register takes keys again.
        Me.Close()
        Me.Dispose()

    End Sub
    ''' <summary>
    ''' Saves every row flagged Alterado = 1 as delete-then-insert. The first pass removes the old
    ''' Contato, Telefone and Email rows of all flagged rows, and only then does the second pass
    ''' insert the new ones. Unflagged rows are not touched. The method ends with the summary
    ''' refresh and a grid reload.
    ''' </summary>
    Sub Gravacao()
        Dim vlr As Double

        Dim TBL As New CentralCompumate.Net.Recordset
        Dim vlrDDD As String
        Dim vlrFone As String
        Dim vlrFoneRet As String = ""
        Dim I As Integer
        Dim J As Integer
        Dim vlrWhere As String

        ' An empty grid writes nothing and also skips the summary refresh and the reload.
        If grdGridContatos.RowCount = 0 Then
            Exit Sub
        End If

        For I = 0 To grdGridContatos.RowCount - 1
            J = 0
            If grdGridContatos.Rows(I).Cells("Alterado").Value = 1 Then
                ' Exclusao receives its WHERE clause as a quoted text argument, so the old
                ' Contato's Controle value is placed inside that string.
                Service.ExecuteService("EXEC Exclusao 'GERAL', 'Contato', ' where Controle = " & grdGridContatos.Rows(I).Cells("Controle").Value & "', 0", "GERAL", Guid.NewGuid(), False, True)

                ' Old Telefone rows are matched on the DDD, Fone and Contato "Ant" copies. Inside
                ' the argument, literal quotes are written as '' and each quote in a value becomes
                ' '''' so it still reads as an escaped quote once the argument is run as SQL:
                ' O'Neil becomes O''''Neil in the outer literal, O''Neil in the argument and
                ' O'Neil in the comparison.
                vlrWhere = "'WHERE Codigo = " & pbCodCliente & " AND TabelaOrigem = ''ForCli'' And DDD = ''" & Replace("" & grdGridContatos.Rows(I).Cells("DDDAnt").Value, "'", "''''") & "'' And Fone = ''" & Replace("" & grdGridContatos.Rows(I).Cells("FoneAnt").Value, "'", "''''") & "'' And Contato = ''" & Replace("" & grdGridContatos.Rows(I).Cells("ContatoAnt").Value, "'", "''''") & "'''"
                Service.ExecuteService("EXEC Exclusao 'GERAL', 'Telefone', " & vlrWhere & ", 0", "GERAL", Guid.NewGuid(), False, True)

                ' Every Email row of this customer that holds the old address is deleted, whatever
                ' its type.
                vlrWhere = "'WHERE Forcli = " & pbCodCliente & " AND Email = ''" & Replace("" & grdGridContatos.Rows(I).Cells("EmailAnt").Value, "'", "''''") & "'''"
                Service.ExecuteService("EXEC Exclusao 'GERAL', 'Email', " & vlrWhere & ", 0", "GERAL", Guid.NewGuid(), False, True)
            End If
        Next

        ' Second pass: rebuilds each flagged row as a new Contato with its type links, Telefone
        ' rows and Email rows.
        For I = 0 To grdGridContatos.RowCount - 1
            J = 0
            If grdGridContatos.Rows(I).Cells("Alterado").Value = 1 Then
                vlrDDD = grdGridContatos.Rows(I).Cells("DDD").Value
                ' FormataTelefone gets only the digits and returns "(DD) number": Fone
                ' "11987654321" gives "(11) 98765-4321". vlrDDD is passed by value, so it still
                ' holds the grid DDD afterwards.
                vlrFone = FormataTelefone(glCommander.SoNumeros(grdGridContatos.Rows(I).Cells("Fone").Value, ""), vlrDDD, vlrFoneRet)

                vlrDDD = grdGridContatos.Rows(I).Cells("DDD").Value
                ' Cuts the five-character "(DD) " prefix: "(11) 98765-4321" has 15 characters, and
                ' keeping the right 10 leaves "98765-4321". An empty Fone returns "" and is stored
                ' as is.
                If Len(vlrFone) >= 8 Then
                    vlrFone = Strings.Right(vlrFone, Len(vlrFone) - 5)
                End If

                ' A grid DDD of "00" is stored in Contato as an empty DDD.
                If vlrDDD = "00" Then
                    vlrDDD = ""
                End If

                ' The same Recordset TBL is refilled for each insert below, each time starting
                ' with the identity entry and the "@Controle" value before its columns, and
                ' AtribuirDataOperador is applied before Insert builds the statement.
                TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                TBL.Add("OrigemTabela", "Forcli", Recordset.TP.tpTexto)
                TBL.Add("OrigemCodigo", pbCodCliente, Recordset.TP.tpNumerico)
                TBL.Add("Contato", grdGridContatos.Rows(I).Cells("Contato").Value, Recordset.TP.tpTexto)
                TBL.Add("DDI", grdGridContatos.Rows(I).Cells("DDI").Value, Recordset.TP.tpTexto)
                TBL.Add("DDD", vlrDDD, Recordset.TP.tpTexto)
                TBL.Add("Fone", vlrFone, Recordset.TP.tpTexto)
                TBL.Add("Email", grdGridContatos.Rows(I).Cells("Email").Value, Recordset.TP.tpTexto)
                TBL.Add("DataNasc", grdGridContatos.Rows(I).Cells("DataNasc").Value, Recordset.TP.tpData)

                glCommander.AtribuirDataOperador(TBL)
                ' vlr holds the ID returned for the new Contato and becomes the ContatoControle of
                ' every type link written below for this row.
                vlr = Service.ExecuteServiceID("INSERT INTO Contato " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True)

                ' Rewinds the type list, which the previous row's loop or MontaGrid left at EOF.
                fTblTipos.MoveFirst()

                ''''''''''''''WhatsApp''''''''
                If grdGridContatos.Rows(I).Cells("WhatsApp").Value = True Then

                    ' A ticked WhatsApp box writes a link with type code 6, matching the hidden
                    ' Tipo6 column that MostraDados reads back, plus a Telefone row typed
                    ' "WHATSAPP".
                    TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                    TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                    TBL.Add("ContatoControle", vlr, Recordset.TP.tpNumerico)
                    TBL.Add("Tipo", 6, Recordset.TP.tpNumerico)
                    glCommander.AtribuirDataOperador(TBL)
                    ' A returned ID of zero counts as a failed insert; it only shows a message and
                    ' the save goes on.
                    If Service.ExecuteServiceID("INSERT INTO ContatoTipo " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                        MsgBox("Erro salvando ContatoTipo", MsgBoxStyle.Information, "Mensagem")
                    End If

                    TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                    TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                    TBL.Add("Tipo", "WHATSAPP", Recordset.TP.tpTexto)
                    TBL.Add("DDD", grdGridContatos.Rows(I).Cells("DDD").Value, Recordset.TP.tpTexto)
                    TBL.Add("Fone", vlrFone, Recordset.TP.tpTexto)
                    TBL.Add("Contato", grdGridContatos.Rows(I).Cells("Contato").Value, Recordset.TP.tpTexto)
                    TBL.Add("Codigo", pbCodCliente, Recordset.TP.tpNumerico)
                    TBL.Add("TabelaOrigem", "Forcli", Recordset.TP.tpTexto)
                    glCommander.AtribuirDataOperador(TBL)
                    If Service.ExecuteServiceID("INSERT INTO Telefone " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                        MsgBox("Erro salvando Telefone", MsgBoxStyle.Information, "Mensagem")
                    End If
                    ' J = 1 records that at least one type was ticked, which turns off the untyped
                    ' fallback after the loop.
                    J = 1
                End If

                '''''''''''''''Celular'''''''''
                If grdGridContatos.Rows(I).Cells("SMS").Value = True Then

                    ' The Celular box (column "SMS") writes type code 7, matching the hidden Tipo7
                    ' column, and a Telefone row typed "CELULAR".
                    TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                    TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                    TBL.Add("ContatoControle", vlr, Recordset.TP.tpNumerico)
                    TBL.Add("Tipo", 7, Recordset.TP.tpNumerico)
                    glCommander.AtribuirDataOperador(TBL)
                    If Service.ExecuteServiceID("INSERT INTO ContatoTipo " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                        MsgBox("Erro salvando ContatoTipo", MsgBoxStyle.Information, "Mensagem")
                    End If

                    TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                    TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                    TBL.Add("Tipo", "CELULAR", Recordset.TP.tpTexto)
                    TBL.Add("DDD", grdGridContatos.Rows(I).Cells("DDD").Value, Recordset.TP.tpTexto)
                    TBL.Add("Fone", vlrFone, Recordset.TP.tpTexto)
                    TBL.Add("Contato", grdGridContatos.Rows(I).Cells("Contato").Value, Recordset.TP.tpTexto)
                    TBL.Add("Codigo", pbCodCliente, Recordset.TP.tpNumerico)
                    TBL.Add("TabelaOrigem", "Forcli", Recordset.TP.tpTexto)
                    glCommander.AtribuirDataOperador(TBL)
                    If Service.ExecuteServiceID("INSERT INTO Telefone " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                        MsgBox("Erro salvando Telefone", MsgBoxStyle.Information, "Mensagem")
                    End If
                    J = 1
                End If

                ' Each active type's check box is found by a column name equal to the type's Nome,
                ' as MontaGrid named it. A ticked box adds a ContatoTipo link with the type's
                ' Codigo and an Email row under the type name. When both DDD and Fone are filled,
                ' it also adds a Telefone row under that name.
                While Not fTblTipos.EOF
                    If grdGridContatos.Rows(I).Cells("" & fTblTipos.Fields("Nome")).Value = True Then

                        J = 1

                        TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                        TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                        TBL.Add("ContatoControle", vlr, Recordset.TP.tpNumerico)
                        ' SoNumeros keeps only the digits of Codigo so the value goes in as a
                        ' number.
                        TBL.Add("Tipo", glCommander.SoNumeros(fTblTipos.Fields("Codigo"), ""), Recordset.TP.tpNumerico)
                        glCommander.AtribuirDataOperador(TBL)
                        If Service.ExecuteServiceID("INSERT INTO ContatoTipo " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                            MsgBox("Erro salvando ContatoTipo", MsgBoxStyle.Information, "Mensagem")
                        End If
                        ' A type named WhatsApp or Celular in any letter case never gets an Email
                        ' row from this loop.
                        If UCase(fTblTipos.Fields("Nome")) <> "WHATSAPP" And UCase(fTblTipos.Fields("Nome")) <> "CELULAR" Then
                            ' The whole e-mail cell goes in as one row per ticked type, so three
                            ' ticked types give three Email rows with the same text.
                            If grdGridContatos.Rows(I).Cells("Email").Value <> "" Then
                                ConverterEmail(grdGridContatos.Rows(I).Cells("Email").Value, fTblTipos.Fields("Nome"))
                            End If
                        End If

                        If grdGridContatos.Rows(I).Cells("DDD").Value <> "" And grdGridContatos.Rows(I).Cells("Fone").Value <> "" Then
                            TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                            TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                            TBL.Add("Tipo", fTblTipos.Fields("Nome"), Recordset.TP.tpTexto)
                            TBL.Add("DDD", grdGridContatos.Rows(I).Cells("DDD").Value, Recordset.TP.tpTexto)
                            TBL.Add("Fone", vlrFone, Recordset.TP.tpTexto)
                            TBL.Add("Contato", grdGridContatos.Rows(I).Cells("Contato").Value, Recordset.TP.tpTexto)
                            TBL.Add("Codigo", pbCodCliente, Recordset.TP.tpNumerico)
                            TBL.Add("TabelaOrigem", "Forcli", Recordset.TP.tpTexto)
                            glCommander.AtribuirDataOperador(TBL)
                            If Service.ExecuteServiceID("INSERT INTO Telefone " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                                MsgBox("Erro salvando Telefone", MsgBoxStyle.Information, "Mensagem")
                            End If

                        End If

                    End If
                    fTblTipos.MoveNext()
                End While
                ' With no type ticked, the phone is stored without a type and the e-mail under an
                ' empty type, which GravarEmails groups with "Outros". When only WhatsApp or
                ' Celular is ticked, J is 1 and no Email row is written for the contact.
                If J = 0 Then
                    If grdGridContatos.Rows(I).Cells("DDD").Value <> "" And grdGridContatos.Rows(I).Cells("Fone").Value <> "" Then
                        TBL.Add("", Nothing, Recordset.TP.tpIdentity)
                        TBL.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
                        TBL.Add("Tipo", "", Recordset.TP.tpTexto)
                        TBL.Add("DDD", grdGridContatos.Rows(I).Cells("DDD").Value, Recordset.TP.tpTexto)
                        TBL.Add("Fone", vlrFone, Recordset.TP.tpTexto)
                        TBL.Add("Contato", grdGridContatos.Rows(I).Cells("Contato").Value, Recordset.TP.tpTexto)
                        TBL.Add("Codigo", pbCodCliente, Recordset.TP.tpNumerico)
                        TBL.Add("TabelaOrigem", "Forcli", Recordset.TP.tpTexto)
                        glCommander.AtribuirDataOperador(TBL)
                        If Service.ExecuteServiceID("INSERT INTO Telefone " & TBL.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                            MsgBox("Erro salvando Telefone", MsgBoxStyle.Information, "Mensagem")
                        End If
                    End If

                    If grdGridContatos.Rows(I).Cells("Email").Value <> "" Then
                        ConverterEmail(grdGridContatos.Rows(I).Cells("Email").Value, "")
                    End If
                End If
            End If
        Next

        ' The summaries are rebuilt from the tables just written; the reload then resets every
        ' Alterado to 0, which is why fRegistroAlterado can be cleared.
        GravaFone()
        GravarEmails()
        MostraDados()
        fRegistroAlterado = False
    End Sub
    ''' <summary>
    ''' Defines all grid columns in a fixed order that other methods rely on. Column 1 is the delete
    ''' image that CellClick tests by index, and index 11 is the first one the delete click scans.
    ''' Each hidden TipoN column must sit right before its check box for MostraDados. Columns.Clear
    ''' lets this run again on every reload without duplicating columns.
    ''' </summary>
    Private Sub MontaGrid()
        Dim imgColExc As DataGridViewImageColumn = New DataGridViewImageColumn
        Dim imgColWS As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        Dim imgColSMS As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn

        ' Reopened on every call so types added or reactivated meanwhile appear after a reload;
        ' WhatsApp and Celular are left out because they have fixed columns below.
        OpenService(fTblTipos, "Select * from ContatoTipoCad where inativo <> 1 AND nome <> 'WhatsApp' and nome <> 'Celular'", "ContatoTipoCad", "GERAL", False, True, 0)

        grdGridContatos.RowsDefaultCellStyle.BackColor = Color.White
        grdGridContatos.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue

        grdGridContatos.ForeColor = Color.Black
        grdGridContatos.GridColor = Color.White
        grdGridContatos.AutoGenerateColumns = False
        ' Rows come only from MostraDados; the user cannot add or delete rows directly, and
        ' deleting goes through the image column.
        grdGridContatos.AllowUserToAddRows = False
        grdGridContatos.AllowUserToDeleteRows = False
        grdGridContatos.AllowUserToResizeRows = False
        grdGridContatos.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdGridContatos.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        grdGridContatos.TopLeftHeaderCell.Style.ForeColor = Color.Blue
        grdGridContatos.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        grdGridContatos.RowHeadersVisible = False
        grdGridContatos.MultiSelect = False

        grdGridContatos.Columns.Clear()

        grdGridContatos.Columns.Add("Controle", "Controle")
        With grdGridContatos.Columns("Controle")
            .ReadOnly = True
            .DataPropertyName = "Controle"
            .Width = .MinimumWidth
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        ' The image column has an empty Name, so the code reaches it only by its index, 1.
        With imgColExc
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .HeaderText = "Excl."
            .Name = ""
            .Width = 40
            .Image = My.Resources.Excluir_16
        End With

        grdGridContatos.Columns.Add(imgColExc)

        grdGridContatos.Columns.Add("Contato", "Contato")
        With grdGridContatos.Columns("Contato")
            .DataPropertyName = "Contato"
            .Width = 200
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ReadOnly = False
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        grdGridContatos.Columns.Add("ContatoAnt", "ContatoAnt")
        With grdGridContatos.Columns("ContatoAnt")
            .DataPropertyName = "ContatoAnt"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ReadOnly = False
            .Visible = False
        End With

        grdGridContatos.Columns.Add("DataNasc", "DataNasc")
        With grdGridContatos.Columns("DataNasc")
            .DataPropertyName = "DataNasc"
            .Width = 70
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .DefaultCellStyle.Format = "__/__/____"
        End With

        grdGridContatos.Columns.Add("DDI", "DDI")
        With grdGridContatos.Columns("DDI")
            .DataPropertyName = "DDI"
            .Width = 40
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
        End With

        grdGridContatos.Columns.Add("DDIAnt", "DDIAnt")
        With grdGridContatos.Columns("DDIAnt")
            .DataPropertyName = "DDIAnt"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .Visible = False
        End With

        grdGridContatos.Columns.Add("DDD", "DDD")
        With grdGridContatos.Columns("DDD")
            .DataPropertyName = "DDD"
            .Width = 40
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
        End With

        grdGridContatos.Columns.Add("DDDAnt", "DDDAnt")
        With grdGridContatos.Columns("DDDAnt")
            .DataPropertyName = "DDDAnt"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .Visible = False
        End With

        grdGridContatos.Columns.Add("Fone", "Fone")
        With grdGridContatos.Columns("Fone")
            .DataPropertyName = "Fone"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
        End With

        grdGridContatos.Columns.Add("FoneAnt", "FoneAnt.ReadOnly = false")
        With grdGridContatos.Columns("FoneAnt")
            .DataPropertyName = "FoneAnt"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .Visible = False
        End With

        ' The hidden marker for type code 6 is placed directly before the WhatsApp check box, as
        ' the ColumnIndex + 1 rule in MostraDados needs.
        grdGridContatos.Columns.Add("Tipo6", "Tipo6")
        With grdGridContatos.Columns("Tipo6")
            .DataPropertyName = "Tipo6"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .Visible = False
        End With

        With imgColWS
            .HeaderText = "WhatsApp"
            .Name = "WhatsApp"
            .DataPropertyName = "WhatsApp"
            .Width = 60
        End With
        grdGridContatos.Columns.Add(imgColWS)

        ' The hidden marker for type code 7 is placed directly before the Celular (SMS) check box.
        grdGridContatos.Columns.Add("Tipo7", "Tipo7")
        With grdGridContatos.Columns("Tipo7")
            .DataPropertyName = "Tipo7"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = False
            .Visible = False
        End With

        With imgColSMS
            .HeaderText = "Celular"
            .Name = "SMS"
            .DataPropertyName = "SMS"
            .Width = 40
        End With
        grdGridContatos.Columns.Add(imgColSMS)

        grdGridContatos.Columns.Add("Email", "Email")
        With grdGridContatos.Columns("Email")
            .DataPropertyName = "Email"
            .Width = 200
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ReadOnly = False
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With

        grdGridContatos.Columns.Add("EmailAnt", "EmailAnt")
        With grdGridContatos.Columns("EmailAnt")
            .DataPropertyName = "EmailAnt"
            .Width = 200
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ReadOnly = False
        End With

        Dim vl As String

        vl = ""

        ' Adds one pair per active type: a hidden column "Tipo" & Codigo, then a check box named
        ' by Nome. A type with Codigo 9 named NF-e gives columns Tipo9 and NF-e. MostraDados finds
        ' the pair by Codigo and Gravacao by Nome.
        While Not fTblTipos.EOF
            vl = "Tipo" & fTblTipos.Fields("Codigo")

            grdGridContatos.Columns.Add(vl, vl)
            With grdGridContatos.Columns(vl)
                .DataPropertyName = vl
                .Width = .MinimumWidth
                .Visible = False
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .ReadOnly = False
            End With

            Dim imgColCT As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
            With imgColCT
                .HeaderText = fTblTipos.Fields("Nome")
                .Name = fTblTipos.Fields("Nome")
                .DataPropertyName = fTblTipos.Fields("Nome")
                .Width = 60
            End With
            grdGridContatos.Columns.Add(imgColCT)

            fTblTipos.MoveNext()
        End While


        ' Hidden last column: 0 for a row as loaded, 1 once any of its cells has been edited.
        grdGridContatos.Columns.Add("Alterado", "Alterado")
        With grdGridContatos.Columns("Alterado")
            .DataPropertyName = "Alterado"
            .Width = .MinimumWidth
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ReadOnly = False
            .Visible = False
        End With

    End Sub
    ''' <summary>
    ''' Checks the rows in order and stops at the first failing one, showing its message and
    ''' returning False; an empty grid returns True. Each row is checked for its birth date, for a
    ''' phone when WhatsApp or Celular is ticked, for DDD and Fone given together, for at least a
    ''' phone or an e-mail, for the digit count of domestic numbers and for the e-mail format.
    ''' </summary>
    Function ValidaCampos() As Boolean
        Dim Tblf As New CentralCompumate.Net.Recordset
        Dim I As Integer
        Dim erro As Integer
        erro = 0
        ValidaCampos = True

        grdGridContatos.Update()

        For I = 0 To grdGridContatos.RowCount - 1
            fTblTipos.MoveFirst()
            ''Verificacao Wahts/Sms/Data Nascimento'''''''''''''''''''''''''''''''''''''''''''''''
            erro = 0
            ' An empty cell or the mask placeholder "  /  /    " means no date; any other text
            ' must parse as a date no later than now.
            If grdGridContatos.Rows(I).Cells("DataNasc").Value <> "" Then
                If grdGridContatos.Rows(I).Cells("DataNasc").Value <> "" And
                        grdGridContatos.Rows(I).Cells("DataNasc").Value <> "  /  /    " Then
                    If Not IsDate(grdGridContatos.Rows(I).Cells("DataNasc").Value) Then
                        ValidaCampos = False
                        MsgBox("Data de Nascimento inválida!", MsgBoxStyle.Information, "Menesagem")
                        Exit For
                    Else
                        If CDate(grdGridContatos.Rows(I).Cells("DataNasc").Value) > Now Then
                            ValidaCampos = False
                            MsgBox("Data de Nascimento não pode ser maior que hoje!", MsgBoxStyle.Information, "Mensagem")
                            Exit For
                        End If
                    End If
                End If
            End If
            ' erro = 2 only when both DDD and Fone are empty; a row with just one of them passes
            ' here but fails the pairing check below.
            If grdGridContatos.Rows(I).Cells("WhatsApp").Value = True Or grdGridContatos.Rows(I).Cells("SMS").Value = True Then
                If grdGridContatos.Rows(I).Cells("DDD").Value = "" And grdGridContatos.Rows(I).Cells("Fone").Value = "" Then
                    erro = 2
                End If
            End If
            If erro = 2 Then
                ValidaCampos = False
                MsgBox("Contato é um Telefone, necessário informar DDD e Numero no contato : " & grdGridContatos.Rows(I).Cells("Contato").Value, MsgBoxStyle.Exclamation, "Mensagem")
                Exit For
            End If

            ''Fim'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            erro = 0
            ' erro = 1 marks a complete phone; a DDD longer than three characters, such as "0119",
            ' is rejected.
            If grdGridContatos.Rows(I).Cells("DDD").Value <> "" Or grdGridContatos.Rows(I).Cells("Fone").Value <> "" Then
                If grdGridContatos.Rows(I).Cells("DDD").Value <> "" And grdGridContatos.Rows(I).Cells("Fone").Value <> "" Then
                    erro = 1
                Else
                    MsgBox("Campos DDD ou Fone não informados para o contato : " & grdGridContatos.Rows(I).Cells("Contato").Value, MsgBoxStyle.Exclamation, "Mensagem")
                    ValidaCampos = False
                    Exit For
                End If
                If Len(grdGridContatos.Rows(I).Cells("DDD").Value) > 3 Then
                    MsgBox("Campo DDD inválido para o contato : " & grdGridContatos.Rows(I).Cells("Contato").Value, MsgBoxStyle.Exclamation, "Mensagem")
                    ValidaCampos = False
                    Exit For
                End If
            End If

            ' An e-mail alone also satisfies the row; erro stays 0 only when the row has neither a
            ' phone nor an e-mail.
            If grdGridContatos.Rows(I).Cells("Email").Value <> "" And erro = 0 Then
                erro = 1
            End If
            If erro = 0 Then
                ValidaCampos = False
                MsgBox("Email ou DDD e Fone não informados para o contato : " & grdGridContatos.Rows(I).Cells("Contato").Value, MsgBoxStyle.Exclamation, "Mensagem")
                Exit For
            End If
            ''''''''''''''''''''''''VERIFICAR PAIS'''''''''''
            If pbCodigoPais <> gltblFilial("CodPais") And pbCodigoPais > 0 Then
            Else
                ' The digit-count rule applies when pbCodigoPais is zero or equals the branch
                ' country in gltblFilial; any other positive country skips it.
                If grdGridContatos.Rows(I).Cells("DDD").Value <> "" And grdGridContatos.Rows(I).Cells("Fone").Value <> "" Then
                    If pbCodigoPais <> gltblFilial("CodPais") And pbCodigoPais > 0 Then
                    Else
                        ' Only digits are counted: "98765-4321" has 9 and passes, while "8765-432"
                        ' has 7 and is rejected.
                        If Len(glCommander.SoNumeros(grdGridContatos.Rows(I).Cells("Fone").Value, "")) <> 8 And
                            Len(glCommander.SoNumeros(grdGridContatos.Rows(I).Cells("Fone").Value, "")) <> 9 And
                            Len(glCommander.SoNumeros(grdGridContatos.Rows(I).Cells("Fone").Value, "")) <> 11 Then
                            MsgBox("Número do telefone deve conter 8, 9 ou 11 números!", MsgBoxStyle.Critical, "Mensagem")
                            ValidaCampos = False
                            Exit For
                        End If
                    End If
                    ' The duplicate lookup runs only for rows already stored (Controle not zero).
                    ' Tblf is reopened by the second query, so it looks for any Forcli contact
                    ' with the same DDD and Fone. A match only shows a message and does not fail
                    ' validation.
                    If glCommander.ValNull(grdGridContatos.Rows(I).Cells("Controle").Value, 0) <> 0 Then
                        OpenService(Tblf, "SELECT * FROM Contato WHERE OrigemCodigo = " & pbCodCliente & " AND OrigemTabela = 'Forcli' AND DDD = '" & Replace(Trim(grdGridContatos.Rows(I).Cells("DDD").Value), "'", "''") & "' AND Fone = '" & Replace(Trim(grdGridContatos.Rows(I).Cells("Fone").Value), "'", "''") & "' AND Controle <> " & grdGridContatos.Rows(I).Cells("Controle").Value, "Contato", "GERAL", False, True, 0)
                        OpenService(Tblf, "SELECT * FROM Contato WHERE OrigemTabela = 'Forcli' AND DDD = '" & Replace(Trim(grdGridContatos.Rows(I).Cells("DDD").Value), "'", "''") & "' AND Fone = '" & Replace(Trim(grdGridContatos.Rows(I).Cells("Fone").Value), "'", "''") & "' AND Controle <> " & grdGridContatos.Rows(I).Cells("Controle").Value, "Contato", "GERAL", False, True, 0)
                        If Not Tblf.EOF Then
                            MsgBox("Número do telefone já cadastrado para o cliente " & Tblf.Fields("OrigemCodigo") & "!", MsgBoxStyle.Information, "Mensagem")
                        End If
                    End If
                End If
            End If
            ' VerificaEmail shows its own message for the first bad address.
            If grdGridContatos.Rows(I).Cells("Email").Value <> "" Then
                If VerificaEmail(grdGridContatos.Rows(I).Cells("Email").Value) = False Then
                    ValidaCampos = False
                    Exit For
                End If
            End If
        Next
    End Function
    Public Function VerificaEmail(byEmail As String) As Boolean
        Dim retEmail As Boolean
        Dim I As Long

        retEmail = False

        ' Semicolons are turned into commas so one Split handles both separators.
        byEmail = Replace(byEmail, ";", ",")
        Dim vetEmail() As String
        vetEmail = Split(byEmail, ",")

        For I = 0 To UBound(vetEmail)
            vetEmail(I) = Trim(vetEmail(I))

            If vetEmail(I) <> "" Then
                If InStr(1, vetEmail(I), "@") = 0 Then
                    MsgBox("E-mail inválido!" & vbCrLf & vetEmail(I), MsgBoxStyle.Critical, "Mensagem")
                    Exit Function
                End If
                If InStr(1, vetEmail(I), ".") = 0 Then
                    MsgBox("E-mail inválido!" & vbCrLf & vetEmail(I), MsgBoxStyle.Critical, "Mensagem")
                    Exit Function
                End If
                If InStr(1, vetEmail(I), " ") > 0 Then
                    MsgBox("E-mail inválido!" & vbCrLf & vetEmail(I), MsgBoxStyle.Critical, "Mensagem")
                    Exit Function
                End If
                If InStr(1, vetEmail(I), ",") > 0 Then
                    MsgBox("E-mail inválido!" & vbCrLf & vetEmail(I), MsgBoxStyle.Critical, "Mensagem")
                    Exit Function
                End If
                If InStr(1, vetEmail(I), ";") > 0 Then
                    MsgBox("E-mail inválido!" & vbCrLf & vetEmail(I), MsgBoxStyle.Critical, "Mensagem")
                    Exit Function
                End If
            End If

        Next

        retEmail = True
        Return retEmail
    End Function
    ''' <summary>
    ''' Inserts a single Email row for the customer with the given type and the whole address list,
    ''' semicolons turned into commas. It returns True once the insert has been tried; a zero ID
    ''' only brings up the message.
    ''' </summary>
    Function ConverterEmail(byEmails As String, byTipo As String) As Boolean
        Dim Tbl As New CentralCompumate.Net.Recordset

        ConverterEmail = False

        byEmails = Replace(byEmails, ";", ",")

        Tbl.Add("", Nothing, Recordset.TP.tpIdentity)
        Tbl.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
        Tbl.Add("Forcli", pbCodCliente, Recordset.TP.tpNumerico)
        Tbl.Add("Tipo", byTipo, Recordset.TP.tpTexto)
        Tbl.Add("Email", byEmails, Recordset.TP.tpTexto)
        glCommander.AtribuirDataOperador(Tbl)
        If Service.ExecuteServiceID("INSERT INTO Email " + Tbl.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
            MsgBox("Erro ConvertEmail", MsgBoxStyle.Information, "Mensagem")
        End If

        ConverterEmail = True
    End Function
    ''' <summary>
    ''' Writes a summary of the customer's Telefone rows into Forcli.Fone, in the local SQLite copy
    ''' and through the service, then the FAX-typed ones into Forcli.Fax through the service only. A
    ''' byCodigo of zero or less falls back to pbCodCliente, and each list is cut to 100 characters.
    ''' </summary>
    Public Sub GravaFone(Optional byCodigo As Int64 = 0)
        Dim vlrFonesDB As String
        Dim vlrCodigoIns As Int64
        Dim TblFone As New CentralCompumate.Net.Recordset

        If byCodigo > 0 Then
            vlrCodigoIns = byCodigo
        Else
            vlrCodigoIns = pbCodCliente
        End If

        vlrFonesDB = ""
        ' Phones of every type, for example "(11) 98765-4321, (21) 3234-5678".
        vlrFonesDB = BuscaFones(, vlrCodigoIns)

        TblFone.Add("", Nothing, Recordset.TP.tpIdentity)
        TblFone.Add("Fone", Strings.Left(vlrFonesDB, 100), Recordset.TP.tpTexto)

        ' The SQLite statement is built before AtribuirDataOperador is applied to TblFone; the
        ' service update comes after it.
        SQLiteFunctions.dbGeralLite.Execute("UPDATE Forcli" & TblFone.Update(False) & " WHERE Codigo = " & vlrCodigoIns)
        glCommander.AtribuirDataOperador(TblFone)
        Service.ExecuteService("UPDATE Forcli" & TblFone.Update(False) & " WHERE Codigo = " & vlrCodigoIns, "GERAL", Guid.NewGuid(), False, True)

        vlrFonesDB = ""
        ' Only Telefone rows whose Tipo is 'FAX' feed the Fax column.
        vlrFonesDB = BuscaFones("FAX", vlrCodigoIns)

        TblFone.Add("", Nothing, Recordset.TP.tpIdentity)
        TblFone.Add("Fax", Strings.Left(vlrFonesDB, 100), Recordset.TP.tpTexto)

        glCommander.AtribuirDataOperador(TblFone)
        Service.ExecuteService("UPDATE Forcli" & TblFone.Update(False) & " WHERE Codigo = " & vlrCodigoIns, "GERAL", Guid.NewGuid(), False, True)

    End Sub
    ''' <summary>
    ''' Joins the customer's Telefone rows into "(DD) number" items separated by ", ", optionally
    ''' for one Tipo only, and returns "" when there are none. Style 112 turns DataAlt into yyyymmdd
    ''' text, so ordering by it is chronological by day. DISTINCT includes Contato, so one number
    ''' under two contact names appears twice.
    ''' </summary>
    Public Function BuscaFones(Optional byTipo As String = "", Optional byCodigo As Int64 = 0) As String
        Dim Tbl As New CentralCompumate.Net.Recordset
        Dim retFones As String
        Dim vlrCodigoIns As Int64
        Dim vlrsql As String

        If byCodigo > 0 Then
            vlrCodigoIns = byCodigo
        Else
            vlrCodigoIns = pbCodCliente
        End If

        retFones = ""

        vlrsql = "SELECT Distinct Contato, DDD,Fone,Convert(varchar(10), DataAlt, 112) as data"
        vlrsql = vlrsql & " FROM Telefone"
        vlrsql = vlrsql & " WHERE TabelaOrigem = 'Forcli' AND Codigo = " & vlrCodigoIns
        If byTipo <> "" Then
            vlrsql = vlrsql & " AND Tipo = '" & Replace(byTipo, "'", "''") & "'"
        End If
        vlrsql = vlrsql & " ORDER BY data"

        OpenService(Tbl, vlrsql, "Telefone", "GERAL", False, True, 10)
        While Not Tbl.EOF
            If retFones <> "" Then
                retFones = retFones & ", "
            End If
            retFones = retFones & "(" & Tbl.Fields("DDD") & ") " & Tbl.Fields("Fone")
            Tbl.MoveNext()
        End While
        Return retFones
    End Function
    ''' <summary>
    ''' Rebuilds the Forcli columns Email, EmailNFe and EmailCTe from the Email table. Types
    ''' "Outros" and empty feed Email, "NF-e" and "CT-e" feed their own columns, and other types are
    ''' not copied. Each list is cut to 150 characters when written.
    ''' </summary>
    Public Sub GravarEmails(Optional byCodigo As Int64 = 0)
        Dim Tbl As New CentralCompumate.Net.Recordset
        Dim vlrEmails As String
        Dim vlrEmailsNFe As String
        Dim vlrEmailsCTe As String
        Dim vlrCodigoIns As Int64
        Dim fTblTmp As New CentralCompumate.Net.Recordset

        If byCodigo > 0 Then
            vlrCodigoIns = byCodigo
        Else
            vlrCodigoIns = pbCodCliente
        End If

        vlrEmails = ""
        vlrEmailsNFe = ""
        vlrEmailsCTe = ""

        OpenService(Tbl, "SELECT * FROM Email WHERE Forcli = " & vlrCodigoIns & " ORDER BY Tipo, Email", "Email", "GERAL", False, True, 0)
        While Not Tbl.EOF
            If Tbl.Fields("Tipo") = "Outros" Or Tbl.Fields("Tipo") = "" Then
                ' In the general list an address is added only while the joined text stays within
                ' 150. With 140 characters taken, a 12-character address (152) is skipped, but a
                ' later 8-character one still fits.
                If vlrEmails <> "" And Len(vlrEmails & Tbl.Fields("Email")) <= 150 Then
                    vlrEmails = vlrEmails & ", "
                End If
                If Not Len(vlrEmails & Tbl.Fields("Email")) > 150 Then
                    vlrEmails = vlrEmails & Tbl.Fields("Email")
                End If
            End If
            If Tbl.Fields("Tipo") = "NF-e" Then
                ' NF-e and CT-e addresses are always appended; only the separator depends on the
                ' length, and the final Left cuts at 150.
                If vlrEmailsNFe <> "" And Len(vlrEmailsNFe & Tbl.Fields("Email")) <= 150 Then
                    vlrEmailsNFe = vlrEmailsNFe & ", "
                End If
                vlrEmailsNFe = vlrEmailsNFe & Tbl.Fields("Email")
            End If
            If Tbl.Fields("Tipo") = "CT-e" Then
                If vlrEmailsCTe <> "" And Len(vlrEmailsCTe & Tbl.Fields("Email")) <= 150 Then
                    vlrEmailsCTe = vlrEmailsCTe & ", "
                End If
                vlrEmailsCTe = vlrEmailsCTe & Tbl.Fields("Email")
            End If
            Tbl.MoveNext()
        End While

        fTblTmp.Add("", Nothing, Recordset.TP.tpIdentity)
        fTblTmp.Add("Email", Strings.Left(vlrEmails, 150), Recordset.TP.tpTexto)
        fTblTmp.Add("EmailNFe", Strings.Left(vlrEmailsNFe, 150), Recordset.TP.tpTexto)
        fTblTmp.Add("EmailCTe", Strings.Left(vlrEmailsCTe, 150), Recordset.TP.tpTexto)

        glCommander.AtribuirDataOperador(fTblTmp)
        Service.ExecuteService("UPDATE Forcli " & fTblTmp.Update(False) & " WHERE Codigo = " & vlrCodigoIns, "GERAL", Guid.NewGuid(), False, True)

    End Sub
    ''' <summary>
    ''' Turns a raw phone into "(DD) number". Numbers starting with 0800 come back as bare digits
    ''' without a DDD. With 12 or 13 digits, one leading digit is dropped when it is a 0 and two
    ''' otherwise, and the rest is formatted recursively, so "5511987654321" goes on as
    ''' "11987654321". retDDD is passed by value, so only retTelefone and the return value reach the
    ''' caller.
    ''' </summary>
    Public Function FormataTelefone(byTelefoneOriginal As String, retDDD As String, ByRef retTelefone As String) As String
        Dim FoneFormatado As String

        retDDD = ""
        retTelefone = ""
        FoneFormatado = ""
        byTelefoneOriginal = glCommander.SoNumeros(byTelefoneOriginal, "")
        If Len(byTelefoneOriginal) > 0 Then
            If InStr(1, byTelefoneOriginal, "0800", CompareMethod.Text) = 1 Then
                retDDD = ""
                retTelefone = byTelefoneOriginal
                FoneFormatado = retTelefone
            Else
                If Len(byTelefoneOriginal) = 12 Or Len(byTelefoneOriginal) = 13 Then
                    If Strings.Left(byTelefoneOriginal, 1) = "0" Then
                        byTelefoneOriginal = Strings.Right(byTelefoneOriginal, Len(byTelefoneOriginal) - 1)
                        ' The recursive result "(11) 98765-4321" passes through SoNumeros again
                        ' below, so the outer call formats the same 11 digits once more.
                        byTelefoneOriginal = FormataTelefone(byTelefoneOriginal, retDDD, retTelefone)
                    Else
                        byTelefoneOriginal = Strings.Right(byTelefoneOriginal, Len(byTelefoneOriginal) - 2)
                        byTelefoneOriginal = FormataTelefone(byTelefoneOriginal, retDDD, retTelefone)
                    End If
                End If
                ' Going through CDbl drops leading zeros: "0132345678" (10 digits) becomes
                ' "132345678" (9 digits).
                byTelefoneOriginal = CStr(CDbl(glCommander.SoNumeros(byTelefoneOriginal, "")))

                ' With 10 or 11 digits the first two are the DDD: "1132345678" gives DDD "11" and
                ' number "32345678". Any other length keeps the whole number and uses DDD "00".
                If Len(byTelefoneOriginal) = 11 Or Len(byTelefoneOriginal) = 10 Then
                    retTelefone = Mid(byTelefoneOriginal, 3)
                    retDDD = Mid(byTelefoneOriginal, 1, 2)
                Else
                    retTelefone = byTelefoneOriginal
                    retDDD = "00"
                End If

                ' An 8-digit number starting with 8 or 9 gets a leading 9, so "87654321" becomes
                ' "98765-4321". Other 8-digit numbers split 4-4, as in "3234-5678". Nine digits
                ' split 5-4, and other lengths stay as they are.
                If Len(retTelefone) = 8 Then
                    If Strings.Left(retTelefone, 1) = 8 Or Strings.Left(retTelefone, 1) = 9 Then
                        retTelefone = "9" + retTelefone
                        retTelefone = Mid(retTelefone, 1, 5) & "-" & Mid(retTelefone, 6)
                    Else
                        retTelefone = Mid(retTelefone, 1, 4) & "-" & Mid(retTelefone, 5)
                    End If
                Else
                    If Len(retTelefone) = 9 Then
                        retTelefone = Mid(retTelefone, 1, 5) & "-" & Mid(retTelefone, 6)
                    End If

                End If

                FoneFormatado = "(" & retDDD & ") " & Trim(retTelefone)
                Debug.Print(FoneFormatado)
            End If

        End If

        Return FoneFormatado
    End Function

    Private Sub frmClienteContatos_KeyDown(sender As Object, e As KeyEventArgs) _
            Handles MyBase.KeyDown
        ' Escape closes only after Fechar agrees, which asks first when there are unsaved edits.
        If e.KeyCode = Keys.Escape Then
            If Fechar() = True Then
                Close()
                Dispose()
            End If
        End If
    End Sub

    Private Sub grdGridContatos_CellClick(sender As Object, e As DataGridViewCellEventArgs) _
            Handles grdGridContatos.CellClick
        ' Column 1 is the delete image; RowIndex >= 0 ignores clicks on the header.
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
            If MsgBox("Deseja realmente apagar o contato " & grdGridContatos.Rows(e.RowIndex).Cells("Contato").Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem") = MsgBoxResult.Yes Then
                ' The delete happens at once, without Save; other unsaved edits in the grid are
                ' discarded when MostraDados reloads below.
                Service.ExecuteService("EXEC Exclusao 'GERAL', 'Contato', ' WHERE Controle = " & grdGridContatos.Rows(e.RowIndex).Cells("Controle").Value & "',0", "GERAL", Guid.NewGuid(), False, True)
                If grdGridContatos.Rows(e.RowIndex).Cells("Fone").Value <> "" Then
                    ' The Telefone match uses the FoneAnt and ContatoAnt copies, with Fone trimmed
                    ' on the SQL side, while the test above looks at the current Fone.
                    Service.ExecuteService("EXEC Exclusao 'GERAL', 'Telefone', ' WHERE Codigo = " & pbCodCliente & " AND TabelaOrigem = ''Forcli'' And TRIM(Fone) = ''" & Replace("" & grdGridContatos.Rows(e.RowIndex).Cells("FoneAnt").Value, "'", "''''") & "'' And Contato = ''" & Replace("" & grdGridContatos.Rows(e.RowIndex).Cells("ContatoAnt").Value, "'", "''''") & "''',0", "GERAL", Guid.NewGuid(), False, True)
                End If
                If grdGridContatos.Rows(e.RowIndex).Cells("EmailAnt").Value <> "" Then
                    Dim vlr2 As String
                    vlr2 = ""
                    Dim vlrCtColQt As Integer
                    vlrCtColQt = grdGridContatos.ColumnCount

                    ' Scans from index 11 (Tipo6) to the end; only check boxes format as "True",
                    ' so vlr2 collects the names of the ticked ones, e.g. "SMS,NF-e," which the
                    ' lines below trim to "SMS,NF-e".
                    For x = 11 To vlrCtColQt - 1
                        If grdGridContatos.Rows(e.RowIndex).Cells(x).FormattedValue = "True" Then
                            vlr2 = vlr2 & grdGridContatos.Columns(x).Name & ","
                        End If
                    Next
                    If Len(vlr2) > 2 Then
                        vlr2 = Strings.Left(vlr2, Len(vlr2) - 1)
                    End If
                    If vlr2 <> "" Or grdGridContatos.Rows(e.RowIndex).Cells("EmailAnt").Value <> "" Then
                        ' Email rows with the old address are deleted when their type is in the
                        ' list split by Geral..Split or equals the whole text, so a single name
                        ' matches too.
                        Service.ExecuteService("EXEC Exclusao 'GERAL', 'Email', ' WHERE Forcli = " & pbCodCliente & " and Email = ''" & Replace("" & grdGridContatos.Rows(e.RowIndex).Cells("EmailAnt").Value, "'", "''''") & "''  and (Tipo in (Select Items from Geral..Split(''" & Replace(vlr2, "'", "''''") & "'','','')) or Tipo = ''" & Replace(vlr2, "'", "''''") & "'')',0", "GERAL", Guid.NewGuid(), False, True)
                    End If
                End If
                ' The summaries and the grid are rebuilt just as after a save.
                GravaFone(pbCodCliente)
                GravarEmails(pbCodCliente)
                MostraDados()
            End If
        End If
    End Sub

    Private Sub grdGridContatos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdGridContatos.CellEndEdit
        ' Any finished edit flags the row, even when the value did not change, so Gravacao
        ' rewrites it.
        grdGridContatos.Rows.Item(e.RowIndex).Cells("Alterado").Value = 1
        fRegistroAlterado = True
    End Sub

    ''' <summary>
    ''' True lets the caller close; with unsaved edits it asks first, and the default answer is No.
    ''' </summary>
    Private Function Fechar() As Boolean
        If fRegistroAlterado Then
            If MsgBox("Registros alterados não foram salvos." & vbCrLf & "Deseja realmente fechar?", MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Mensagem") = vbNo Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        ' Closes without the unsaved-edits prompt; FormClosed then disposes the form.
        Me.Close()
    End Sub

    Private Sub frmClienteContatos_FormClosed(sender As Object, e As FormClosedEventArgs) _
        Handles Me.FormClosed
        ' Disposes the form once it has closed, also when it was closed by cmdSair or the window
        ' frame.
        Dispose()
    End Sub
End Class
