' Builds a search query from a stored list definition and opens the search form on it.
' MontaListaSQL reads the list header joined to its item rows, fills the column arrays, leaves the
' SELECT and FROM in mSelect, the WHERE in glSql2 and GROUP BY/ORDER BY in glSql3, then has
' frmPesquisa load its grid and show as a modal dialog. It returns True only if glCodigo is
' non-empty once the dialog closes. SetarWhereParam substitutes "*"-prefixed placeholders in a
' where string.
Imports SQLiteData

Public Class Pesquisa

	Public glPesquisa As String, glCodigo As String
	Public wsCaption As String, wsColHeadDecimal(20) As String
	Public wsColHead(20) As String, wsColField(20) As String, wsNameField(20) As String, wsColLargura(20) As String
	Public wsSelecao(400, 2) As String, glPesquisarPor As String
	Public mSelect As String, glSql2 As String, glSql3 As String, glCodigoOperador As Short
	Public glSistema As String
	Public glBD As Byte
	Public glListaGrande As Byte
	Public nDigitosPesquisa As Byte
	Public glCodigoLista As Short
	Public glWebService As Boolean
	Public glBase As String


	Function MontaListaSQL(ByRef byNomeLista As String, Optional ByRef byWhere As String = "", Optional ByVal byBase As String = "", Optional ByVal byWebService As Boolean = False) As Boolean
		Dim rs As New RecordsetSQLite, xFrom As String
		Dim xWhere As String, xGroup As String, xOrder As String
		Dim I As Byte, F As Byte, mCampo As String

		mSelect = "" : glSql2 = "" : glSql3 = "" : MontaListaSQL = False : frmPesquisa.Text1.Text = ""
		glPesquisarPor = ""

		' The list name is matched case-insensitively with quotes doubled, and item rows come back
		' ordered by ordem then controle, which fixes the column order.
		mSelect = "select * from ListaPesquisa inner join ListaPesquisaItem on ListaPesquisa.codigo = ListaPesquisaitem.codigolista where UPPER(nomelista) = '" & UCase(Replace(byNomeLista, "'", "''")) & "' order by ListaPesquisaItem.ordem,ListaPesquisaItem.controle "
		If byWebService Then
			rs.OpenService(mSelect, "ListaPesquisa", "Geral", False, True)
		Else
			rs.Open(mSelect, dbGeralLite, True, 0, 10, 0)
		End If
		If rs.EOF() Then
			MsgBox(byNomeLista & " inexistente no Cadastro de Listas", vbCritical)
			mSelect = ""
			Exit Function
		End If
		glCodigoLista = rs("codigo")
		glWebService = byWebService
		On Error Resume Next
		' If reading this field fails, errors are ignored and nDigitosPesquisa keeps its previous
		' value.
		nDigitosPesquisa = rs("nDigitosPesquisa")

		On Error GoTo 0

		glBase = Trim(PDV.glCommander.ValNull(rs("Base"), ""))
		If glBase = "" Then glBase = "GERAL"

		Array.Clear(wsColHead, 0, wsColHead.Length)
		Array.Clear(wsColField, 0, wsColField.Length)
		Array.Clear(wsNameField, 0, wsNameField.Length)
		Array.Clear(wsColLargura, 0, wsColLargura.Length)

		' With glBD zero From is used; otherwise FromSQL is used when non-empty, else From.
		If glBD = 0 Then xFrom = rs("From") Else If rs("FromSQL") <> "" Then xFrom = rs("FromSQL") Else xFrom = rs("From")

		xWhere = rs("Where")
		Dim whereParametro As String = rs("whereParam")
		On Error Resume Next
		xGroup = rs("Group")
		On Error GoTo 0
		xOrder = rs("Order")
		glPesquisarPor = Trim(rs("pesquisarpor"))

		wsCaption = rs("TITULO")
		I = 0
		' At most 21 item rows fill indexes 0 to 20, but the SELECT below uses only 0 to 19.
		Do While Not rs.EOF AndAlso I <= UBound(wsColHead)
			If rs("numero") = 1 Then
				wsColHead(I) = rs("Decimais") & Trim(rs("Descricao"))
			Else
				wsColHead(I) = Trim(rs("Descricao"))
			End If
			wsColField(I) = "wsCampo" & (I + 1)
			wsColLargura(I) = rs("Tamanho")
			' A leading digit in Campo is dropped, so "3Nome" becomes the field name "Nome".
			If Microsoft.VisualBasic.IsNumeric(Microsoft.VisualBasic.Left(rs("Campo"), 1)) Then
				wsNameField(I) = Mid(Trim(rs("Campo")), 2, 250) : I = I + 1
			Else
				wsNameField(I) = Trim(rs("Campo")) : I = I + 1
			End If
			rs.MoveNext()
		Loop

		mCampo = "Select "
		For F = 0 To 19
			If Trim(wsNameField(F)) = "" Then Continue For
			' "Select " is 7 characters, so a comma is added only once a field has already been
			' appended.
			If F > 0 And Len(mCampo) > 7 Then mCampo = mCampo & ","
			mCampo = mCampo & Trim(wsNameField(F)) & " as " & Trim(wsColField(F))
		Next
		mSelect = mCampo

		If Trim(xFrom) <> "" Then mSelect = mSelect & " FROM " & xFrom & " "
		If Trim(xWhere) <> "" Then glSql2 = xWhere & " AND "
		If Trim(byWhere) <> "" Then
			glSql2 = glSql2 & " " & byWhere & " AND "
		End If
		If Trim(whereParametro) <> "" Then
			glSql2 = glSql2 & " " & whereParametro & " AND "
		End If
		' Each part ends in " AND ", and dropping the last 4 characters turns "a=1 AND " into "a=1
		' ".
		If glSql2 <> "" Then glSql2 = " WHERE " & Microsoft.VisualBasic.Left(glSql2, Len(glSql2) - 4)
		If Trim(xGroup) <> "" Then glSql3 = " GROUP BY " & xGroup
		If Trim(xOrder) <> "" Then glSql3 = glSql3 & " ORDER BY " & xOrder

		Call frmPesquisa.CarregaGrid()
		Call frmPesquisa.ShowDialog()

		If glCodigo = "" Then Exit Function
		MontaListaSQL = True
	End Function
	Function SetarWhereParam(ByRef byWhere As String, ByRef byParametro As String, ByRef byP As Object) As String

		Dim nPointer As Integer
		Dim retVal As String
		retVal = byWhere
		nPointer = 1

		While nPointer <> 0
			' The text comparison ignores case, and the search resumes at the point where the last
			' replacement was inserted.
			nPointer = InStr(nPointer, retVal, "*" & byP, CompareMethod.Text)

			If nPointer > 0 Then
				' Two characters are skipped, so byP is taken as one character: "x=*1" with byP 1
				' and parameter "5" gives "x=5".
				retVal = Microsoft.VisualBasic.Left(retVal, nPointer - 1) & byParametro & Mid(retVal, nPointer + 2, Len(retVal))
			End If
		End While

		Return retVal

	End Function
End Class
