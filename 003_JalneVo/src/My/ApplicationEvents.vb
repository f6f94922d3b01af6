Namespace My

    Partial Friend Class MyApplication

        'Einstellungen laden, bevor frm_Hauptform sie anzeigt
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Startup runs before the main form is created, so the settings are loaded before its
            ' first display.
            LadeSettings()
        End Sub

    End Class

End Namespace
