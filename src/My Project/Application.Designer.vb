Namespace My
    ' The Visual Basic application framework starts Main as the main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.W7NPC.Main
        End Sub
    End Class
End Namespace
