Namespace My

    Partial Friend Class MyApplication

        ' Sotto Mono una finestra modale chiusa con Dispose, come fanno le maschere del programma,
        ' lascia disabilitata la finestra da cui era stata aperta: quando il programma e' inattivo
        ' l'ultima finestra aperta torna abilitata.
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
