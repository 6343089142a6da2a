Imports System.Windows.Forms
Imports CaldaRio.SQLiteData
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The customer register (F11), its contacts, the statement (E) and the settlement of receivables,
''' on a logged-in terminal with the stand-in back office running.
''' </summary>
Public Class ClienteTestes

    ' A query on the back office, as the program reads it.
    Private Function Retaguarda(bySql As String, byBase As String) As CentralCompumate.Net.Recordset
        Return CaldaRio.Tests.Retaguarda.Ler(bySql, byBase)
    End Function

    Private Function Local(bySql As String) As RecordsetSQLite
        Dim vpRs As New RecordsetSQLite
        vpRs.Open(bySql, dbGeralLite, True, 0, 10, 0)
        Return vpRs
    End Function

    <Fact>
    Public Sub F2NovoClienteGravaNaRetaguardaENaBaseLocalEF5RecusaCPFInvalido()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens(), vpTela As New CaldaRio.frmCliente
            glON = True
            vpTela.Show()
            vpTela.ProcessaEvento(Keys.F2)
            vpTela.txtNome.Text = "JOAO PEREIRA"
            vpTela.txtDocumento.Value = "39053344705"
            vpTela.txtCidade.Text = "3304557"
            vpTela.txtCidade.ProcuraCadastro()
            vpTela.ProcessaEvento(Keys.F3)

            Dim vpNovo = Retaguarda("SELECT Codigo, Documento, TipoDocumento, Cidade FROM Forcli WHERE Nome = 'JOAO PEREIRA'", "GERAL")
            Assert.Equal({"5", "390.533.447-05", "1", "RIO DE JANEIRO"}, {vpNovo(0).ToString, vpNovo(1).ToString, vpNovo(2).ToString, vpNovo(3).ToString})
            Assert.Equal(1, CInt(Retaguarda("SELECT COUNT(*) FROM ForcliAux WHERE Forcli = 5", "GERAL")(0)))
            Assert.Equal("390.533.447-05", Local("SELECT Documento FROM Forcli WHERE Codigo = 5")(0))

            ' The local base is written only after the back office, so it shows the refusal.
            vpTela.ProcessaEvento(Keys.F5)
            vpTela.txtDocumento.Value = "39053344700"
            vpTela.ProcessaEvento(Keys.F3)
            Assert.Equal("390.533.447-05", Local("SELECT Documento FROM Forcli WHERE Codigo = 5")(0))
            Assert.Contains("Mensagem", vpMensagens.Titulos)
        End Using
    End Sub

    <Fact>
    Public Sub EnterNoCodigoMostraOCliente()
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpTela As New CaldaRio.frmCliente
            glON = True
            vpTela.Show()
            vpTela.txtCodigo.Text = "2"
            EnvioESelfCheckoutTestes.Disparar(vpTela.txtCodigo, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("MARIA DA SILVA", vpTela.txtNome.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Contatos of customer 2 (Enter in Código, F5): a contact added there appears in the list and
    ''' is written to the back office (its phone formatted, as the grid's own save writes it), and Salvar
    ''' puts its phone in Forcli's Fone, shown in the register, whose F3 keeps it.
    ''' </summary>
    <Fact>
    Public Sub ContatoAdicionadoApareceNaListaESalvarDevolveOCadastro()
        Dim vpLinha As String = ""
        Using vpCaixa As New Caixa(), vpRetaguarda As New Retaguarda(), vpDialogos As New Dialogos(), vpTela As New CaldaRio.frmCliente
            vpDialogos.Responder(Of CaldaRio.frmClienteAdicionarContato)(Sub(vpForm)
                                                                             vpForm.txtContato.Text = "ANA"
                                                                             vpForm.txtDDD.Text = "11"
                                                                             vpForm.txtFone.Text = "98888-7777"
                                                                             vpForm.chkWhatsApp.Checked = True
                                                                             vpForm.Gravacao()
                                                                         End Sub)
            vpDialogos.Responder(Of CaldaRio.frmClienteContatos)(Sub(vpContatos)
                                                                     vpContatos.cmdAdicionar.PerformClick()
                                                                     Dim vpCelulas = vpContatos.grdGridContatos.Rows(0).Cells
                                                                     vpLinha = vpContatos.grdGridContatos.RowCount & " " & vpCelulas("Contato").Value & " " & vpCelulas("WhatsApp").Value
                                                                     vpContatos.cmdSalvar.PerformClick()
                                                                 End Sub)
            glON = True
            vpTela.Show()
            vpTela.txtCodigo.Text = "2"
            EnvioESelfCheckoutTestes.Disparar(vpTela.txtCodigo, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            vpTela.ProcessaEvento(Keys.F5)
            vpTela.cmdContatos.PerformClick()

            Assert.Equal("1 ANA True", vpLinha)
            Assert.Equal("551198888-7777", String.Concat(Retaguarda("SELECT DDI, DDD, Fone FROM Contato WHERE OrigemCodigo = 2", "GERAL").DataTable.Rows(0).ItemArray))
            Assert.True(vpTela.Enabled)
            vpTela.ProcessaEvento(Keys.F3)
            Assert.Contains("(11) 98888-7777", CStr(Retaguarda("SELECT Fone FROM Forcli WHERE Codigo = 2", "GERAL")(0)))
        End Using
    End Sub

End Class
