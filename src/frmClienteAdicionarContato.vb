Option Explicit On

Imports CentralCompumate.Net

''' <summary>
''' Adds a contact (name, phone, WhatsApp, mobile, e-mail) to a customer (frmClienteContatos): one
''' GERAL Contato row, a ContatoTipo and a Telefone row per type ticked, or without a type the Telefone
''' and Email rows, as frmClienteContatos.Gravacao writes them (its Salvar builds Forcli's Fone and Email from them).
''' </summary>
Public Class frmClienteAdicionarContato

    ''' <summary>The country code as frmCliente.txtPais shows it.</summary>
    Public Property pbCodigoPais As String = ""
    Public Property pbCodCliente As Long
    ''' <summary>The contacts form that opened this one, whose own code formats the phone and writes the e-mail.</summary>
    Public Property pbContatos As frmClienteContatos

    Private Sub frmClienteAdicionarContato_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Brazil (1058) dials 55.
        If Val(pbCodigoPais) = 1058 Or Val(pbCodigoPais) = 0 Then txtDDI.Text = "55"
    End Sub

    Private Sub frmClienteAdicionarContato_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F3 Then Gravacao()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Gravacao()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Public Sub Gravacao()

        Dim lRs As New Recordset
        Dim lControle As Double
        Dim vpFone As String

        If Trim(txtContato.Text) = "" Then
            MsgBox("Informe o nome do contato!", MsgBoxStyle.Exclamation, "Mensagem")
            txtContato.Focus()
            Exit Sub
        End If
        If Trim(txtFone.Text) = "" And Trim(txtEmail.Text) = "" Then
            MsgBox("Informe o telefone ou o e-mail!", MsgBoxStyle.Exclamation, "Mensagem")
            txtFone.Focus()
            Exit Sub
        End If

        ' The phone formatted as frmClienteContatos.Gravacao writes it, in the Contato row as in its Telefone rows.
        vpFone = pbContatos.FormataTelefone(txtFone.Text, "", "")
        If Len(vpFone) >= 8 Then vpFone = Strings.Right(vpFone, Len(vpFone) - 5)

        lRs.Add("", Nothing, Recordset.TP.tpIdentity)
        lRs.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
        lRs.Add("OrigemTabela", "Forcli", Recordset.TP.tpTexto)
        lRs.Add("OrigemCodigo", pbCodCliente, Recordset.TP.tpNumerico)
        lRs.Add("Contato", Trim(txtContato.Text), Recordset.TP.tpTexto)
        lRs.Add("DDI", glCommander.SoNumeros(txtDDI.Text, ""), Recordset.TP.tpTexto)
        lRs.Add("DDD", glCommander.SoNumeros(txtDDD.Text, ""), Recordset.TP.tpTexto)
        lRs.Add("Fone", vpFone, Recordset.TP.tpTexto)
        lRs.Add("Email", Trim(txtEmail.Text), Recordset.TP.tpTexto)
        glCommander.AtribuirDataOperador(lRs)
        lControle = Service.ExecuteServiceID("INSERT INTO Contato " & lRs.Insert(False), "GERAL", Guid.NewGuid(), False, True)
        If lControle = 0 Then
            MsgBox("Erro salvando Contato", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        ' The type codes frmClienteContatos reads back: 6 WhatsApp, 7 Celular.
        For Each vpTipo In {If(chkWhatsApp.Checked, 6, 0), If(chkCelular.Checked, 7, 0)}
            If vpTipo = 0 Then Continue For
            lRs.Add("", Nothing, Recordset.TP.tpIdentity)
            lRs.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
            lRs.Add("ContatoControle", lControle, Recordset.TP.tpNumerico)
            lRs.Add("Tipo", vpTipo, Recordset.TP.tpNumerico)
            glCommander.AtribuirDataOperador(lRs)
            If Service.ExecuteServiceID("INSERT INTO ContatoTipo " & lRs.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
                MsgBox("Erro salvando ContatoTipo", MsgBoxStyle.Information, "Mensagem")
            End If
            GravarTelefone(If(vpTipo = 6, "WHATSAPP", "CELULAR"), vpFone)
        Next
        If Not chkWhatsApp.Checked And Not chkCelular.Checked Then
            If glCommander.SoNumeros(txtDDD.Text, "") <> "" And glCommander.SoNumeros(txtFone.Text, "") <> "" Then GravarTelefone("", vpFone)
            If Trim(txtEmail.Text) <> "" Then pbContatos.ConverterEmail(Trim(txtEmail.Text), "")
        End If

        Me.Close()

    End Sub

    ''' <summary>The contact's phone byFone in a GERAL Telefone row of the type byTipo.</summary>
    Private Sub GravarTelefone(byTipo As String, byFone As String)
        Dim lRs As New Recordset

        lRs.Add("", Nothing, Recordset.TP.tpIdentity)
        lRs.Add("Controle", "@Controle", Recordset.TP.tpNumerico)
        lRs.Add("Tipo", byTipo, Recordset.TP.tpTexto)
        lRs.Add("DDD", glCommander.SoNumeros(txtDDD.Text, ""), Recordset.TP.tpTexto)
        lRs.Add("Fone", byFone, Recordset.TP.tpTexto)
        lRs.Add("Contato", Trim(txtContato.Text), Recordset.TP.tpTexto)
        lRs.Add("Codigo", pbCodCliente, Recordset.TP.tpNumerico)
        lRs.Add("TabelaOrigem", "Forcli", Recordset.TP.tpTexto)
        glCommander.AtribuirDataOperador(lRs)
        If Service.ExecuteServiceID("INSERT INTO Telefone " & lRs.Insert(False), "GERAL", Guid.NewGuid(), False, True) = 0 Then
            MsgBox("Erro salvando Telefone", MsgBoxStyle.Information, "Mensagem")
        End If
    End Sub

End Class
