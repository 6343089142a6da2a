''' <summary>
''' Shows up to two lines of text on a keypad display through Tec44Win.dll, but only when the
''' terminal's configured keypad model matches: it opens the device, clears it, writes each
''' non-blank line, and closes it.
''' </summary>
Module Teclado
    Public Declare Sub OpenTec44 Lib "Tec44Win.dll" ()
    Public Declare Sub CloseTec44 Lib "Tec44Win.dll" ()
    Public Declare Sub DispStr Lib "Tec44Win.dll" (ByRef ST As String)
    Public Declare Sub FormFeed Lib "Tec44Win.dll" ()
    Public Declare Sub LineFeed Lib "Tec44Win.dll" ()
    Public Declare Sub CarRet Lib "Tec44Win.dll" ()

    Public Sub TextoTeclado(byLinha1 As String, byLinha2 As String)
        If glTblPDVTerminal("TecladoModelo") = "GERTEC TEC44 DIS" Then
            Try
                OpenTec44()
                FormFeed()
                ' A blank or whitespace-only first line is skipped, leaving the cleared display
                ' empty there.
                If Trim(byLinha1) <> "" Then
                    DispStr(byLinha1)
                End If
                If Trim(byLinha2) <> "" Then
                    ' Line feed plus carriage return move to the start of the second display line
                    ' before writing it.
                    LineFeed()
                    CarRet()
                    DispStr(byLinha2)
                End If
                CloseTec44()
            Catch ex As Exception

            End Try

        End If
    End Sub

End Module
