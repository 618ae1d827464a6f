''' <summary>
''' Checks that a CommandLink asks for the command-link button style, reading its protected
''' CreateParams through a nested subclass.
''' </summary>
Public Class CommandLinkTests
    Private Class Probe
        Inherits CommandLink

        Public ReadOnly Property Style As Integer
            Get
                Return CreateParams.Style
            End Get
        End Property
    End Class

    <Fact>
    Public Sub CreateParamsAskForACommandLink()
        Const BS_COMMANDLINK As Integer = &HE
        Assert.Equal(BS_COMMANDLINK, New Probe().Style And BS_COMMANDLINK)
    End Sub
End Class
