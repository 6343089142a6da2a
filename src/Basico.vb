Imports System.Drawing.Printing
Imports System.Media
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Web.Services

#If 1 Then '20230203 .dll PDVDLL estava sendo utilizado o Codigo e a .dll na versao 1231'
Imports CaldaRio.PDVDLL
#End If

Module Basico

    'Sítema
    Enum enumTipoConexao As Byte
        ConexaoOnline = 0
        ConexaoOFFline
    End Enum


    Public glFiscal As New Fiscal

    Sub main()
        ' Under Mono the web service's synchronous calls finish through the current
        ' SynchronizationContext; the UI thread's own would wait on itself.
        WindowsFormsSynchronizationContext.AutoInstall = False
        frmLogin.ShowDialog()
        ' After a login the sale screen stays open: the program runs until it calls Application.Exit.
        If Application.OpenForms.Count > 0 Then Application.Run()
    End Sub

    Public Function ValidaOperador(byOperador As String, bySenha As String) As Boolean
        Dim rsOperador As New SQLiteData.RecordsetSQLite
        'Verifica se o código do operador digitado é válido
        If Not IsNumeric(byOperador) Then
            MsgBox("Operador Inválido!", MsgBoxStyle.Critical, "Atenção")
            Exit Function
        End If

        If Len(byOperador) > 6 Then
            MsgBox("Operador Inválido!", MsgBoxStyle.Critical, "Atenção")
            Exit Function
        End If
        rsOperador.Open("select * from Operador where codigo = " & byOperador, dbGeralLite, True, 0, 10, 0)
        If Not rsOperador.EOF Then
            'Verifica se o operador esta inativo
            If rsOperador("Inativo") = 1 Then
                MsgBox("Operador inativo!", MsgBoxStyle.Critical, "Atenção")
                rsOperador.Close()
                Exit Function
            End If
            'Compara a senha digitada com a senha 
            If bySenha = rsOperador("senha") Then
                'Mesma senha, faz a leitura do operador
            Else
                If IsNumeric(rsOperador("senha")) And IsNumeric(bySenha) Then
                    If CLng(bySenha) = CLng(rsOperador("senha")) Then
                        'Mesma senha, faz a leitura do operador
                    Else
                    MsgBox("Senha do operador inválida!", MsgBoxStyle.Critical, "Atenção")
                    rsOperador.Close()
                    Exit Function
                    End If
                Else
                    MsgBox("Senha do operador inválida!", MsgBoxStyle.Critical, "Atenção")
                    rsOperador.Close()
                    Exit Function
                End If
            End If
        Else
            If byOperador = 0 Then
                If UCase(bySenha) <> SenhaAdministrador() Then
                    MsgBox("Operador Inexistente!", MsgBoxStyle.Critical, "Atenção")
                    Exit Function
                End If
            Else
                MsgBox("Operador Inexistente!", MsgBoxStyle.Critical, "Atenção")
                Exit Function
            End If
        End If
        glCodigoOperador = byOperador
        If byOperador = 0 Then
            glNomeOperador = "ADMINISTRADOR"
            glCodigoVendedor = 0
            glSuperUsuario = True
        Else
            glNomeOperador = rsOperador("nome")
            glCodigoVendedor = rsOperador("Vendedor")
            If rsOperador("Super") = 1 Then
                glSuperUsuario = True
            Else
                glSuperUsuario = False
            End If
        End If


        rsOperador.Close()
        Return True
    End Function


End Module
