''' <summary>
''' Shows a list of payment methods from a recordset passed in by the caller, and hands back the
''' chosen row's Controle and a translated payment-type code through pbRetorno. Load styles the
''' form, builds four fixed grid columns with MontaGrid and only then binds the data with
''' AtualizaGrid. Confirmar runs from the button or from the Enter and F3 keys. It fills pbRetorno
''' and closes the form, and FormClosed then disposes it. Cancelling or pressing Escape closes the
''' form without writing pbRetorno, so its fields stay Nothing.
''' </summary>
Public Class frmFormaPgtoLista

    ''' <summary>
    ''' Result holder that the caller reads after the form has closed.
    ''' </summary>
    Public Class Retorno

        Public Controle As String
        ''' <summary>
        ''' Holds "3", "4" or "" as mapped in Confirmar, not the grid's raw code.
        ''' </summary>
        Public CodigoTipoPago As String

    End Class

    Public pbRetorno As New Retorno

    ''' <summary>
    ''' The constructor replaces this initial empty recordset with the caller's.
    ''' </summary>
    Private fTblFormasPgto As New SQLiteData.RecordsetSQLite

    Public Sub New(ByVal byTblFormasPgto As SQLiteData.RecordsetSQLite)

        InitializeComponent()

        fTblFormasPgto = byTblFormasPgto

    End Sub

    Private Sub frmFormaPgtoLista_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor

        SetaCorBotao(cmdConfirmar)
        InverteCorBotao(cmdConfirmar)

        SetaCorBotao(cmdCancelar)
        InverteCorBotao(cmdCancelar)

        ' MontaGrid must run before AtualizaGrid: with AutoGenerateColumns off, only the columns
        ' it defines bind to the DataSource.
        MontaGrid()

        AtualizaGrid()

    End Sub

    Private Sub frmFormaPgtoLista_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F3 Then
            Confirmar()
        End If

    End Sub

    Private Sub AtualizaGrid()

        ' Binds to a view of a copy of the table, so row deletes allowed in the grid leave the
        ' caller's recordset unchanged.
        grdGrid.DataSource = fTblFormasPgto.DataTable.Copy.DefaultView

    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click

        Confirmar()

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click

        Me.Close()

    End Sub

    Public Sub Confirmar()

        ' An empty list returns silently, without the message shown when nothing is selected.
        If Not grdGrid.Rows.Count > 0 Then Exit Sub

        If grdGrid.SelectedRows.Count = 0 Then
            MsgBox("Selecione um registro.", vbInformation, "Mensagem")
            Exit Sub
        End If

        ' Reads the hidden Controle column by name, so renaming or removing it in MontaGrid breaks
        ' this line.
        pbRetorno.Controle = grdGrid.SelectedRows(0).Cells("Controle").Value.ToString

        ' Compares as text: a cell holding 10 becomes "10" and maps to "3", 13 maps to "4", and
        ' any other value, including a DBNull cell that turns into "", maps to "".
        Select Case grdGrid.SelectedRows(0).Cells("CodigoTipoPago").Value.ToString

            Case CStr(10)
                pbRetorno.CodigoTipoPago = CStr(3)

            Case CStr(13)
                pbRetorno.CodigoTipoPago = CStr(4)

            Case Else
                pbRetorno.CodigoTipoPago = ""

        End Select

        Me.Close()

    End Sub

    Private Sub frmFormaPgtoLista_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()

    End Sub

    Private Sub MontaGrid()

        ' Row text uses the form's back color, which Load set just before this call.
        grdGrid.RowsDefaultCellStyle.ForeColor = Me.BackColor
        grdGrid.RowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        grdGrid.AutoGenerateColumns = False
        grdGrid.AllowUserToAddRows = False
        grdGrid.AllowUserToDeleteRows = True
        grdGrid.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grdGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGrid.RowHeadersVisible = False
        grdGrid.MultiSelect = False

        ' Clearing first lets this method run again without adding duplicate columns.
        grdGrid.Columns.Clear()

        grdGrid.RowHeadersDefaultCellStyle.ForeColor = Me.BackColor

        '--------------------------------------------------------------------------

        grdGrid.Columns.Add("Identificador", "Identificador")

        With grdGrid.Columns("Identificador")

            .ReadOnly = True
            .DataPropertyName = "Identificador"
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        '--------------------------------------------------------------------------

        grdGrid.Columns.Add("Descricao", "Descricao")

        With grdGrid.Columns("Descricao")

            .ReadOnly = True
            .DataPropertyName = "Descricao"
            .Width = 420
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        '--------------------------------------------------------------------------

        grdGrid.Columns.Add("Controle", "Controle")

        ' Hidden, but Confirmar still needs it.
        With grdGrid.Columns("Controle")

            .ReadOnly = True
            .DataPropertyName = "Controle"
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With

        '--------------------------------------------------------------------------

        grdGrid.Columns.Add("CodigoTipoPago", "CodigoTipoPago")

        ' Hidden; it holds the source code that Confirmar translates.
        With grdGrid.Columns("CodigoTipoPago")

            .ReadOnly = True
            .DataPropertyName = "CodigoTipoPago"
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With

        '--------------------------------------------------------------------------

    End Sub

    Private Sub cmdConfirmar_GotFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.GotFocus

        ' GotFocus and LostFocus call the same routine, so each focus change applies
        ' InverteCorBotao once more after the call made in Load.
        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdConfirmar_LostFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.LostFocus

        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus

        InverteCorBotao(cmdCancelar)

    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus

        InverteCorBotao(cmdCancelar)

    End Sub

End Class
