Namespace My

    Partial Friend Class MyApplication

        ' Under Mono a modal window closed with Dispose, as the program's forms do, leaves
        ' the window it was opened from disabled: when the program is idle
        ' the last open window is enabled again.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler System.Windows.Forms.Application.Idle, AddressOf RiabilitaUltimaFinestra
        End Sub

        Private Sub RiabilitaUltimaFinestra(ByVal sender As Object, ByVal e As EventArgs)
            Dim n As Integer = System.Windows.Forms.Application.OpenForms.Count
            If n > 0 AndAlso Not System.Windows.Forms.Application.OpenForms(n - 1).Enabled Then
                System.Windows.Forms.Application.OpenForms(n - 1).Enabled = True
            End If
        End Sub

    End Class

End Namespace
