''' <summary>
''' Chooses the startup path: with command-line arguments it walks them, and with none it turns on
''' visual styles and shows the sharing form modally.
''' </summary>
Module modMain
    Sub main()
        Dim x As Integer = 0
        Dim s As String

        If My.Application.CommandLineArgs.Count > 0 Then
            For Each s In My.Application.CommandLineArgs
                ' x holds the argument's position, so only the first argument is matched against
                ' the switches, without regard to case.
                If x = 0 Then
                    Select Case LCase$(s)
                        Case "-?"
                        Case "-show"
                        Case "-create"
                        Case "-remove"
                    End Select
                ElseIf x = 1 Then

                End If

                x = x + 1
            Next s
        Else
            ' Styles are set before the form is built.
            Application.EnableVisualStyles()
            Application.VisualStyleState = System.Windows.Forms.VisualStyles.VisualStyleState.ClientAndNonClientAreasEnabled

            Dim frm As New frmRemoteSharing()

            ' ShowDialog blocks until the form closes, and then Main ends.
            frm.ShowDialog()
        End If
    End Sub
End Module
