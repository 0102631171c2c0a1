Namespace My

    Partial Friend Class MyApplication

        ''起動フォーム
        Protected Overrides Sub OnCreateMainForm()
            ' frmOpenLink becomes the form the application framework creates and runs at startup.
            Me.MainForm = Global.alreVan.frmOpenLink
        End Sub

    End Class

End Namespace
