' Keeps one shared service client for all remote calls. CarregarURL points it at a new address.
' ExecuteService and ExecuteServiceID send a source string and a database name with the module's
' credentials. On failure they restore the cursor, may warn the user, log the error and call
' RecuperarCanal so later calls get a usable channel.
Imports System.ServiceModel
Imports CentralDranolix

Module Service

   Public glServico As New DranolixServico.ServicoClient
    Public Property glUsr As String = "DranolixAPP"
    Public Property glPwd As String = "<SERVICE_PASSWORD>"

    Public Sub CarregarURL(ByURL As String)
        ' Size limits are raised to the Int32 maximum so large responses are not rejected by the
        ' binding's default quotas.
        Dim bind As New System.ServiceModel.BasicHttpBinding()
        bind.MaxReceivedMessageSize = 2147483647
        bind.MaxBufferSize = Integer.MaxValue
        bind.ReaderQuotas.MaxArrayLength = Integer.MaxValue
        ' The current client is aborted before it is replaced, so its channel is released rather
        ' than left open.
        If glServico IsNot Nothing Then glServico.Abort()
        glServico = New DranolixServico.ServicoClient(bind, New EndpointAddress(ByURL))
    End Sub

    Public Sub RecuperarCanal()
        ' A faulted channel cannot be used again, so a new client is built from the old endpoint's
        ' binding and address. Clients in any other state are left as they are.
        If glServico.State = CommunicationState.Faulted Then
            Dim ep = glServico.Endpoint
            glServico.Abort()
            glServico = New DranolixServico.ServicoClient(ep.Binding, ep.Address)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the call completes and False when it throws. The msg flag controls only
    ''' the message box, and the failure is logged either way.
    ''' </summary>
    Public Function ExecuteService(source As String, database As String, guid As Guid, Optional waitCursor As Boolean = False, Optional msg As Boolean = True) As Boolean
        Try
            If waitCursor Then
                Cursor.Current = Cursors.WaitCursor
            End If

            glServico.ExecuteClient(glUsr, glPwd, 0, guid, source, "", database, 0)

            If waitCursor Then
                Cursor.Current = Cursors.Default
            End If
            Return True
        Catch ex As Exception
            If waitCursor Then
                Cursor.Current = Cursors.Default
            End If
            If msg Then
                MessageBox.Show("ExecuteService falhou: " & ex.Message.ToString, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            RecuperarCanal()
            PDV.glCommander.GravarLog("ExecuteService falhou: " & ex.Message.ToString & " Source: " & source, True, "", "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the Long that the service reports, or 0 when the call throws, because liReturn still
    ''' holds its initial value then.
    ''' </summary>
    Public Function ExecuteServiceID(source As String, database As String, guid As Guid, Optional waitCursor As Boolean = False, Optional msg As Boolean = True) As Long
        Dim liReturn As Long = 0
        Try
            If waitCursor Then
                Cursor.Current = Cursors.WaitCursor
            End If

            liReturn = glServico.ExecuteClientID(glUsr, glPwd, 0, guid, source, "", database, 0)

            If waitCursor Then
                Cursor.Current = Cursors.Default
            End If
            Return liReturn
        Catch ex As Exception
            If waitCursor Then
                Cursor.Current = Cursors.Default
            End If
            If msg Then
                MessageBox.Show("ExecuteServiceID falhou: " & ex.Message.ToString, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            RecuperarCanal()
            PDV.glCommander.GravarLog("ExecuteServiceID falhou: " & ex.Message.ToString, True, "", "")
            Return liReturn
        End Try
    End Function

End Module
