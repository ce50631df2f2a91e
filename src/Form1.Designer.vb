Imports MicroFour.StrataFrame.UI
Imports MicroFour.StrataFrame.Business
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListPopulationSettings1 As MicroFour.StrataFrame.UI.ListPopulationSettings = New MicroFour.StrataFrame.UI.ListPopulationSettings
        Me.ComboBox1 = New MicroFour.StrataFrame.UI.Windows.Forms.ComboBox
        Me.CustomersBO1 = New ComboSample.CustomersBO(Me.components)
        Me.ComboBox2 = New MicroFour.StrataFrame.UI.Windows.Forms.ComboBox
        Me.Label1 = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.Label2 = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.BindingField = "cust_LastName"
        Me.ComboBox1.BusinessObject = Me.CustomersBO1
        Me.ComboBox1.BusinessObjectEvaluated = True
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(45, 61)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.ParentContainer = Me
        ListPopulationSettings1.BusinessObjectType = "ComboSample.CustomersBO"
        ListPopulationSettings1.DisplayFieldNames.AddRange(New String() {"cust_LastName"})
        ListPopulationSettings1.FormatString = "{0}"
        ListPopulationSettings1.MethodToExecute = "FillTop100;"
        ListPopulationSettings1.ValueMember = "cust_LastName"
        Me.ComboBox1.PopulationDataSourceSettings = ListPopulationSettings1
        Me.ComboBox1.PopulationType = MicroFour.StrataFrame.UI.ListPopulationType.Dynamic
        Me.ComboBox1.Size = New System.Drawing.Size(155, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'CustomersBO1
        '
        Me.CustomersBO1.FieldsToExcludeFromInsert = New String(-1) {}
        Me.CustomersBO1.FieldsToExcludeFromUpdate = New String(-1) {}
        Me.CustomersBO1.ParentContainer = Me
        Me.CustomersBO1.SynchronizingObject = Me
        '
        'ComboBox2
        '
        Me.ComboBox2.BindingField = "cust_LastName"
        Me.ComboBox2.BindingProperty = "Text"
        Me.ComboBox2.BusinessObject = Me.CustomersBO1
        Me.ComboBox2.BusinessObjectEvaluated = True
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Achong", "Smith", "Taylor"})
        Me.ComboBox2.Location = New System.Drawing.Point(45, 162)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.ParentContainer = Me
        Me.ComboBox2.Size = New System.Drawing.Size(155, 21)
        Me.ComboBox2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.IgnoreManageReadOnlyState = True
        Me.Label1.Location = New System.Drawing.Point(42, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.ParentContainer = Me
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Dynamic Population"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.IgnoreManageReadOnlyState = True
        Me.Label2.Location = New System.Drawing.Point(42, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.ParentContainer = Me
        Me.Label2.Size = New System.Drawing.Size(182, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Manual Population and Text Property"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 249)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Name = "Form1"
        Me.PrimaryBusinessObject = Me.CustomersBO1
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox1 As MicroFour.StrataFrame.UI.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As MicroFour.StrataFrame.UI.Windows.Forms.ComboBox
    Friend WithEvents CustomersBO1 As CustomersBO
    Friend WithEvents Label2 As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents Label1 As MicroFour.StrataFrame.UI.Windows.Forms.Label

End Class
