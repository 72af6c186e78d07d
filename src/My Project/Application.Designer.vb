Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Menu_ListView.frmAcessoMSAccess.Instance()
        End Sub

    End Class

End Namespace
