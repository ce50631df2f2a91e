Public Class Form1

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must follow InitializeComponent, which creates CustomersBO1.
        CustomersBO1.FillTop100()

        ' put the data object into edit mode
        CustomersBO1.Edit()

    End Sub

End Class
