' Builds a fixed-width text file from the current terminal's branch record and writes it into a
' PAF_ECF folder under the commander's path. PAF_TabelaProdutos queries the branch row, creates
' the folder if it is missing, writes a single U1 header line, passes the finished file path to
' GerarEAD and then shows where the file was saved. The writer, the line buffer and the file path
' are module-level fields shared by these steps.
Imports System.Security
Imports System.IO
Imports System.Text
Imports CentralCompumate.Net

Module PAF

#Region "Variáveis Globais do Modulo"

    Dim fGravarArquivo As StreamWriter
    Dim fLinha As String = ""
    Dim fArquivo As String = ""
    ''' <summary>
    ''' Module fields are initialised on first use of the module, so a later change to the
    ''' commander's Path does not move this folder.
    ''' </summary>
    Dim fCaminho As String = PDV.glCommander.Path & "\PAF_ECF\"

#End Region

#Region "Funções"

    Public Sub GerarEAD(ByVal byCaminhoArquivo As String)

    End Sub

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits; for example, bytes 10 and 255 give "0AFF", and
    ''' an empty array gives an empty string.
    ''' </summary>
    Private Function BytesToHex(bytes As Byte()) As String

        ' -- Create a StringBuilder
        Dim sb As StringBuilder = New StringBuilder()

        ' -- Format each byte
        For ib As Int32 = 0 To bytes.Length - 1
            sb.AppendFormat("{0:X2}", bytes.GetValue(ib))
        Next

        Return sb.ToString()

    End Function

    Public Function PAF_TabelaProdutos() As Boolean

        Dim byID As Long = 0
        Dim rst As New Recordset
        Dim rst1 As New Recordset

        rst.OpenService("SELECT Documento, IE, IM, RazaoSocial FROM Filial WHERE Codigo = " & PDV.glTblPDVTerminal("Filial"), "Filial", "CRP0001", False, True, 0)
        If rst Is Nothing Then Return False

        'inicializa variáveis
        If Not IO.Directory.Exists(fCaminho) Then
            IO.Directory.CreateDirectory(fCaminho)
        End If


        fArquivo = fCaminho & "Tabela_de_Produtos.txt"

        ' With append set to False, each run replaces any earlier file of the same name, and the
        ' text is written as ASCII.
        fGravarArquivo = New StreamWriter(fArquivo, False, System.Text.Encoding.ASCII, 512)

        'U1 - Cabeçalho
        fLinha = "U1"
        ' After the U1 prefix, the document, IE and IM fields are reduced by SoNumeros and passed
        ' to CFixo with width 14, and the company name with width 50.
        fLinha = fLinha & PDV.glCommander.CFixo(PDV.glCommander.SoNumeros(rst.Fields("Documento"), ""), 14, "T")
        fLinha = fLinha & PDV.glCommander.CFixo(PDV.glCommander.SoNumeros(rst.Fields("IE"), ""), 14, "T")
        fLinha = fLinha & PDV.glCommander.CFixo(PDV.glCommander.SoNumeros(rst.Fields("IM"), ""), 14, "T")
        fLinha = fLinha & PDV.glCommander.CFixo(rst.Fields("RazaoSocial"), 50, "T") 'Nome
        fGravarArquivo.WriteLine(fLinha)
        ' The writer is closed before GerarEAD runs, so the buffered line is flushed to disk
        ' before the path is handed on.
        fGravarArquivo.Close()

        GerarEAD(fArquivo)

        MsgBox("Arquivo gerado com sucesso!" & vbNewLine & "Local do Arquivo: " & fArquivo, MsgBoxStyle.Information, "Mensagem")

        Return True

    End Function

#End Region

End Module
