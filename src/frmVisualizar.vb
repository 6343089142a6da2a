' Shows an NF-e XML document in several views and writes distribution XML files from it. Carrega
' must run before the form loads, because the title uses the Nota it sets. Carrega fills DS
' through a schema chosen by version and lists its tables. It saves the XML as nfe.xml and shows
' that file as numbered lines and in a browser, fills the error list, and stores the values that
' cmdSalvar_Click later passes to SalvarXMLDistribuicao. Selecting an error and then
' double-clicking it or pressing cmdVerErro reads a line number from its text and selects that
' line in the numbered listing.
Imports System.Xml
Imports System.IO
Imports System.Text
Public Class frmVisualizar
    ''' <summary>
    ''' Used only to turn the incoming XML into the nfe.xml file that the listing and browser read.
    ''' </summary>
    Dim docXML As XmlDocument = New XmlDocument
    ''' <summary>
    ''' Filled by Carrega; its table names go into List1, and list1_SelectedIndexChanged looks
    ''' tables up by those names.
    ''' </summary>
    Dim DS As DataSet = New DataSet
    Dim Versao As String
    ''' <summary>
    ''' Set at the end of Carrega and read later by cmdSalvar_Click; Nota also feeds the form title.
    ''' </summary>
    Dim XML As String, XMLProt As String, Chave As String, Nota As String, Protocolo As String
    Public Sub Carrega(byXML As String, byXMLProt As String, byChave As String, byProtocolo As String, byVersao As String, byErro As String)

        Dim J As Integer

        ' Clear removes rows only. The schema path comes from the version, so byVersao "4.00"
        ' reads nfe\nfe_v4.00.xsd under the application folder.
        DS.Clear()
        DS.ReadXmlSchema(My.Application.Info.DirectoryPath & "\nfe\nfe_v" & byVersao & ".xsd")
        DS.ReadXml(System.Xml.XmlReader.Create(New StringReader(byXML)))

        For J = 0 To DS.Tables.Count - 1
            List1.Items.Add(DS.Tables(J).TableName)
        Next
        ' The XML is saved and then read back so that listing numbers refer to lines of the saved
        ' file, which is what the browser shows, rather than lines of byXML.
        docXML.LoadXml(byXML)
        docXML.Save(PDV.glCommander.Path & "\nfe.xml")
        J = 0
        Dim TextoLinha As String

        Using objReader As New System.IO.StreamReader(PDV.glCommander.Path & "\nfe.xml")
            Do
                TextoLinha = objReader.ReadLine()
                J = J + 1
                List.Items.Add(Format(J, "000") & "   " & TextoLinha)
            Loop Until TextoLinha Is Nothing
        End Using
        Web.Navigate(New Uri(PDV.glCommander.Path & "\nfe.xml"))

        ' If the IDE table or its nNF column is absent, the error is ignored and Nota keeps its
        ' previous value.
        Try
            Nota = DS.Tables("IDE").Rows(0).Item("nNF")
        Catch ex As Exception

        End Try
        Dim vetor() As String
        ' Each line of byErro becomes one List2 entry; an empty byErro still yields one empty
        ' entry.
        vetor = Split(byErro, vbNewLine)

        For J = 0 To UBound(vetor)
            List2.Items.Add(vetor(J))
        Next

        ' These are stored only after every display step succeeds, so an exception earlier leaves
        ' the previous values in place.
        Me.Versao = byVersao
        XML = byXML
        XMLProt = byXMLProt
        Chave = byChave
        Protocolo = byProtocolo

    End Sub

    Private Sub list1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List1.SelectedIndexChanged
        ' SelectedItem holds the table name added by Carrega, so it works directly as the
        ' DS.Tables key.
        Me.DataGridView1.DataSource = DS.Tables(List1.SelectedItem).DefaultView
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click

        ' Suggested name, e.g. Nota 123, Protocolo 999 and Versao 4.00 give
        ' NFe_123_999_v4.00-procNFe.xml.
        ofdSalvarXML.FileName = "NFe_" & Nota & "_" & Protocolo & "_v" & Versao & "-procNFe.xml"

        If ofdSalvarXML.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Nothing is written if the chosen file already exists, because SalvarXMLDistribuicao
        ' returns early.
        SalvarXMLDistribuicao(XML, XMLProt, Chave, ofdSalvarXML.FileName, Versao)

    End Sub
    Public Sub SalvarXML(byXML As String, byArquivo As String)
        Dim objStreamWriter As StreamWriter

        ' Never overwrites; output is UTF-8 without a byte order mark.
        If File.Exists(byArquivo) Then Exit Sub

        objStreamWriter = New StreamWriter(byArquivo, False, New System.Text.UTF8Encoding(False), 512)
        objStreamWriter.Write(byXML)
        objStreamWriter.Close()
    End Sub
    Public Sub SalvarXMLDistribuicao(byXML As String, byXMLProt As String, byChave As String, byArquivo As String, byVersao As String)
        Dim doc As XmlDocument
        Dim nsURI As String
        Dim ProcEventNFeElement As XmlElement
        Dim ProcEventNFeFragment As XmlDocumentFragment
        Dim doc2 As XmlDocument
        Dim protNFeElement2 As XmlElement = Nothing
        Dim x As Int64

        doc = New XmlDocument()
        nsURI = "http://www.portalfiscal.inf.br/nfe"
        ProcEventNFeElement = doc.CreateElement("nfeProc", nsURI)
        ProcEventNFeFragment = doc.CreateDocumentFragment()
        doc2 = New XmlDocument()

        ' The existence check comes before anything is appended or written, so an existing file is
        ' left as it is.
        If File.Exists(byArquivo) Then Exit Sub
        doc.AppendChild(doc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))

        ProcEventNFeElement.SetAttribute("versao", byVersao)
        doc.AppendChild(ProcEventNFeElement)


        ProcEventNFeFragment = doc.CreateDocumentFragment()
        ' Setting InnerXml parses byXML in doc's context; appending the fragment moves its nodes
        ' under nfeProc.
        ProcEventNFeFragment.InnerXml = byXML
        ProcEventNFeElement.AppendChild(ProcEventNFeFragment)

        If Trim(byXMLProt) <> "" Then
            doc2.LoadXml(byXMLProt)
            If doc2.GetElementsByTagName("protNFe").Count > 0 Then

                ' Looks for a protNFe whose cStat is 100 and whose chNFe equals byChave. If none
                ' matches, the loop ends on the last protNFe, and that element is the one
                ' appended.
                For x = 0 To doc2.GetElementsByTagName("protNFe").Count - 1
                    protNFeElement2 = CType(doc2.GetElementsByTagName("protNFe").Item(x), XmlElement)
                    If protNFeElement2.GetElementsByTagName("cStat").Item(0).InnerText = "100" And protNFeElement2.GetElementsByTagName("chNFe").Item(0).InnerText = byChave Then
                        Exit For
                    End If
                Next
                ProcEventNFeFragment = doc.CreateDocumentFragment()
                ' The element belongs to doc2, so it is copied as text through a fragment of doc
                ' rather than appended directly.
                ProcEventNFeFragment.InnerXml = protNFeElement2.OuterXml
                ProcEventNFeElement.AppendChild(ProcEventNFeFragment)
            End If
        End If

        Dim objStreamWriter As StreamWriter
        ' Append is False, so the file is created or truncated and receives the whole document in
        ' one write.
        objStreamWriter = New StreamWriter(byArquivo, False, New System.Text.UTF8Encoding(False), 512)
        objStreamWriter.Write(doc.OuterXml)
        objStreamWriter.Close()

    End Sub
    Public Sub SalvarXMLDistribuicaoCancelamento(byXMLcancNFe As String, byXMLretCancNFe As String, byChave As String, byArquivo As String, byVersao As String)
        Dim doc As XmlDocument
        Dim nsURI As String
        Dim ProcEventNFeElement As XmlElement
        Dim ProcEventNFeFragment As XmlDocumentFragment
        Dim doc2 As XmlDocument
        Dim protNFeElement2 As XmlElement = Nothing
        Dim x As Int64

        doc = New XmlDocument()
        nsURI = "http://www.portalfiscal.inf.br/nfe"
        ' Same structure as SalvarXMLDistribuicao, but the root is procCancNFe and the response
        ' sought is retCancNFe with cStat 101.
        ProcEventNFeElement = doc.CreateElement("procCancNFe", nsURI)
        ProcEventNFeFragment = doc.CreateDocumentFragment()
        doc2 = New XmlDocument()

        If File.Exists(byArquivo) Then Exit Sub
        doc.AppendChild(doc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))

        ProcEventNFeElement.SetAttribute("versao", byVersao)
        doc.AppendChild(ProcEventNFeElement)

        ' Returns after the root is built but before writing, so an empty byXMLcancNFe produces no
        ' file.
        If byXMLcancNFe = "" Then Exit Sub 'Sem cancelamento para gerar...

        doc2.LoadXml(byXMLcancNFe)

        'cancNFe
        ProcEventNFeFragment = doc.CreateDocumentFragment()
        ' Only the first cancNFe element of the request is copied.
        ProcEventNFeFragment.InnerXml = doc2.GetElementsByTagName("cancNFe").Item(0).OuterXml
        ProcEventNFeElement.AppendChild(ProcEventNFeFragment)

        If Trim(byXMLretCancNFe) <> "" Then
            ' doc2 is reused; LoadXml replaces its contents, which is harmless because cancNFe was
            ' already copied as text.
            doc2.LoadXml(byXMLretCancNFe)
            For x = 0 To doc2.GetElementsByTagName("retCancNFe").Count - 1
                protNFeElement2 = CType(doc2.GetElementsByTagName("retCancNFe").Item(x), XmlElement)
                If protNFeElement2.GetElementsByTagName("cStat").Item(0).InnerText = "101" And protNFeElement2.GetElementsByTagName("chNFe").Item(0).InnerText = byChave Then
                    Exit For
                End If
            Next
            ProcEventNFeFragment = doc.CreateDocumentFragment()
            ProcEventNFeFragment.InnerXml = protNFeElement2.OuterXml
            ProcEventNFeElement.AppendChild(ProcEventNFeFragment)
        End If

        Dim objStreamWriter As StreamWriter
        objStreamWriter = New StreamWriter(byArquivo, False, New System.Text.UTF8Encoding(False), 512)
        objStreamWriter.Write(doc.OuterXml)
        objStreamWriter.Close()

    End Sub

    Private Sub frmVisualizar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Nota was set by Carrega, which is why Carrega has to run before Load.
        Me.Text = "NF-e: " & Nota & " - Visualização XML"

    End Sub

    Private Sub List2_DoubleClick(sender As Object, e As EventArgs) Handles List2.DoubleClick
        Dim nLinha As String = ""
        Dim nPosicao As Int64

        ' Searches txtErro1 case-insensitively for "linha:" and then for "line:", and passes the
        ' 12 characters from the match to SoNumeros. A numeric result minus 1 becomes the List
        ' index, so "linha: 15" selects entry "015". Tab 3 is then shown.
        nPosicao = InStr(1, Me.txtErro1.Text, "linha:", CompareMethod.Text)

        If nPosicao = 0 Then
            nPosicao = InStr(1, Me.txtErro1.Text, "line:", CompareMethod.Text)
        End If

        If nPosicao > 0 Then
            nLinha = PDV.glCommander.SoNumeros(Mid(Me.txtErro1.Text, nPosicao, 12), "")
            If IsNumeric(nLinha) Then
                nLinha = CLng(nLinha) - 1
                List.SelectedIndex = nLinha
                Me.TabControl1.SelectTab(3)
            End If
        End If


    End Sub

    Private Sub List2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List2.SelectedIndexChanged
        ' Both text boxes show the selected error; the line-jump handlers read txtErro1.
        Me.txtErro1.Text = Me.List2.Items(List2.SelectedIndex)
        Me.txtErro2.Text = Me.List2.Items(List2.SelectedIndex)

    End Sub
    Private Sub cmdVerErro_Click(sender As Object, e As EventArgs) Handles cmdVerErro.Click
        Dim nLinha As String = ""
        Dim nPosicao As Int64

        ' Same line-number search and jump as List2_DoubleClick.
        nPosicao = InStr(1, Me.txtErro1.Text, "linha:", CompareMethod.Text)

        If nPosicao = 0 Then
            nPosicao = InStr(1, Me.txtErro1.Text, "line:", CompareMethod.Text)
        End If

        If nPosicao > 0 Then
            nLinha = PDV.glCommander.SoNumeros(Mid(Me.txtErro1.Text, nPosicao, 12), "")
            If IsNumeric(nLinha) Then
                nLinha = CLng(nLinha) - 1
                List.SelectedIndex = nLinha
                Me.TabControl1.SelectTab(3)
            End If
        End If

    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub frmVisualizar_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmVisualizar_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form when it closes, so an instance cannot be shown again after closing.
        MyBase.Dispose()
    End Sub
End Class
