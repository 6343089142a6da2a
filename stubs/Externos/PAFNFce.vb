' Stand-in for the maker's PAF-NFC-e (fiscal audit) module: only the form CaldaRio opens.
Namespace PAFNFce

    ''' <summary>Says that the PAF-NFC-e module is not part of this installation, and closes.</summary>
    Public Class frmPAFNFce
        Inherits Form

        Public Property pbURL As Object
        Public Property pbCodOperador As Object
        Public Property pbNomeOperador As Object
        Public Property pbCodTerminal As Object

        Private ReadOnly lblMensagem As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Private ReadOnly cmdFechar As New Button With {.Text = "Fechar", .Dock = DockStyle.Bottom, .Height = 32, .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "PAF-NFC-e"
            ClientSize = New Size(420, 160)
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            Controls.Add(lblMensagem)
            Controls.Add(cmdFechar)
            AcceptButton = cmdFechar
            CancelButton = cmdFechar
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            lblMensagem.Text = "Módulo PAF-NFC-e não disponível nesta instalação." & vbCrLf & vbCrLf &
                "Terminal " & Convert.ToString(pbCodTerminal) & " - operador " & Convert.ToString(pbCodOperador) & " " & Convert.ToString(pbNomeOperador) & vbCrLf &
                "Serviço " & Convert.ToString(pbURL)
            MyBase.OnLoad(e)
        End Sub
    End Class

End Namespace
