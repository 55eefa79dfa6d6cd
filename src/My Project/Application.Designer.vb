Namespace My

    ''' <summary>
    ''' Visual Basic application framework start: FrmMaster is the main form
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GoodLAN.FrmMaster
        End Sub
    End Class
End Namespace
