Namespace My

    ' The program's start: My.Application shows Form1 as its main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.vbnet41_webio_logger.Form1
        End Sub
    End Class

End Namespace
