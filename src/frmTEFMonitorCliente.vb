''' <summary>
''' Centres the form on one display's working area. On load, when more than one screen exists, the
''' loop only ever examines screen 0, because the Exit For at its end runs after the first pass. If
''' the form already sits at screen 0's working-area origin, it moves to screen 1; otherwise it
''' stays on screen 0.
''' </summary>
Public Class frmTEFMonitorCliente

    Public fTopQRCode As Single = 0

    Private fTelaExibicao As Integer = 0

    Private Sub frmMonitorCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.StartPosition = FormStartPosition.Manual

        'Verifica se existe um segundo monitor conectado
        If Screen.AllScreens.Length > 1 Then
            For i As Integer = 0 To Screen.AllScreens.Length - 1
                If Me.Location = Screen.AllScreens(i).WorkingArea.Location Then
                    If i = 0 Then
                        fTelaExibicao = 1
                    Else
                        fTelaExibicao = 0
                    End If
                    Exit For
                End If
                Exit For
            Next
        End If
        Call CentralizaTela()

    End Sub

    Public Sub CentralizaTela()
        Dim Pt As Point

        Pt = New Point
        ' Subtracting half the form's size from the centre of the chosen working area gives the
        ' top-left corner. For example, a working area at X 1920 that is 1920 wide, with an
        ' 800-wide form, gives 1920 + 960 - 400 = 2480. The division produces a Double, which is
        ' narrowed to the Integer X and Y.
        Pt.X = (Screen.AllScreens(fTelaExibicao).WorkingArea.Location.X + Screen.AllScreens(fTelaExibicao).WorkingArea.Size.Width / 2) - (Me.Width / 2)
        Pt.Y = (Screen.AllScreens(fTelaExibicao).WorkingArea.Location.Y + Screen.AllScreens(fTelaExibicao).WorkingArea.Size.Height / 2) - (Me.Height / 2)
        Me.Location = Pt

    End Sub

End Class
