' Builds the message form by running the base constructor, then InitializeComponent.
Partial Class formMessage

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
