''' <summary>
''' Makes a WinForms button render as a native command link by adding that button style to the
''' window whenever its handle is created.
''' </summary>
Public Class CommandLink
    Inherits Button

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Const BS_COMMANDLINK As Int32 = &HE
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or BS_COMMANDLINK
            Return cp
        End Get
    End Property

End Class
