Namespace My

    ''' <summary>
    ''' Starts the program with FrmHaupt, the default instance that the modules use, as main form.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.BelveTia.FrmHaupt
        End Sub
    End Class

End Namespace
