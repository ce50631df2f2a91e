' Stand-in for the application framework that ComboSample imports and the repository does not hold:
' only the types and members that the program calls, working on Windows Forms, with PostgreSQL (Npgsql)
' serving the SQL Server data source.

Namespace MicroFour.StrataFrame.Application
    Public NotInheritable Class StrataFrameApplication
        Public Shared Event InitializingApplication(ByVal e As InitializingApplicationEventArgs)
        Public Shared Event SetDataSources()
        Public Shared Event ShowGateway(ByVal e As ShowGatewayEventArgs)
        Public Shared Event ShowLoginAndInitializeForm(ByVal e As ShowLoginAndInitFormEventArgs)
        Public Shared Event UnhandledExceptionFound(ByVal e As UnhandledExceptionFoundEventArgs)

        ''' <summary>
        ''' Raises the start-up events, then runs the first registered form as the main window, again while the gateway asks for it.
        ''' </summary>
        Public Shared Sub RunApplication()
            Dim init As New InitializingApplicationEventArgs
            RaiseEvent InitializingApplication(init)
            RaiseEvent SetDataSources()
            AddHandler System.Windows.Forms.Application.ThreadException, Sub() RaiseEvent UnhandledExceptionFound(New UnhandledExceptionFoundEventArgs)
            Dim gateway As New ShowGatewayEventArgs
            Do
                RaiseEvent ShowGateway(gateway)
                RaiseEvent ShowLoginAndInitializeForm(New ShowLoginAndInitFormEventArgs)
                System.Windows.Forms.Application.Run(Activator.CreateInstance(init.Forms(0)))
            Loop While gateway.ShowGatewayAfterMainFormClose
        End Sub
    End Class

    Public Class InitializingApplicationEventArgs
        Public ReadOnly Property Forms As New List(Of Type)
    End Class

    Public Class ShowGatewayEventArgs
        Public Property ShowGatewayAfterMainFormClose As Boolean = True
    End Class

    Public Class ShowLoginAndInitFormEventArgs
    End Class

    Public Class UnhandledExceptionFoundEventArgs
    End Class
End Namespace

Namespace MicroFour.StrataFrame.Data
    Public Enum DataSourceTypeOptions
        SQLServer
    End Enum

    ''' <summary>
    ''' The connection of each data source, by its key.
    ''' </summary>
    Public NotInheritable Class ConnectionManager
        Public Shared Property ApplicationKey As String
        Public Shared Property ApplicationDefaultTitle As String
        Public Shared Property ApplicationDefaultDescription As String
        Private Shared ReadOnly RequiredDatabases As New Dictionary(Of String, String)
        Friend Shared ReadOnly Connections As New Dictionary(Of String, String)

        Public Shared Sub AddRequiredDataSourceItem(ByVal dataSourceKey As String, ByVal title As String, ByVal type As DataSourceTypeOptions, ByVal database As String, ByVal description As String)
            RequiredDatabases(dataSourceKey) = database
        End Sub

        ''' <summary>
        ''' Server and login come from the settings' connection string named by ApplicationKey; the database from the item.
        ''' </summary>
        Public Shared Sub SetConnections()
            For Each item In RequiredDatabases
                Dim builder As New NpgsqlConnectionStringBuilder(ConfigurationManager.ConnectionStrings(ApplicationKey).ConnectionString)
                builder.Database = item.Value
                Connections(item.Key) = builder.ConnectionString
            Next
        End Sub
    End Class
End Namespace

Namespace MicroFour.StrataFrame.Business
    ''' <summary>
    ''' The rows of the last fill, the first of them current, and the bindings of the controls on its fields.
    ''' </summary>
    Public Class BusinessLayer
        Inherits Component

        Public Property FieldsToExcludeFromInsert As String()
        Public Property FieldsToExcludeFromUpdate As String()
        Public Property ParentContainer As ContainerControl
        Public Property SynchronizingObject As ISynchronizeInvoke
        Friend ReadOnly CurrentDataTable As New DataTable
        Friend ReadOnly Bindings As New List(Of Binding)
        Friend IsEditing As Boolean
        Friend Refreshing As Boolean

        Public Sub New()
            ' A changed field shows at once in every control bound to this object.
            AddHandler CurrentDataTable.ColumnChanged, Sub()
                                                           Refreshing = True
                                                           Bindings.ForEach(Sub(binding) binding.ReadValue())
                                                           Refreshing = False
                                                       End Sub
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Protected ReadOnly Property CurrentRow As DataRow
            Get
                Return CurrentDataTable.Rows(0)
            End Get
        End Property

        Public Sub Edit()
            IsEditing = True
        End Sub

        Protected Sub FillDataTable(ByVal sql As String)
            Using connection As New NpgsqlConnection(Data.ConnectionManager.Connections(""))
                CurrentDataTable.Clear()
                Call New NpgsqlDataAdapter(sql, connection).Fill(CurrentDataTable)
            End Using
        End Sub
    End Class
End Namespace

Namespace MicroFour.StrataFrame.Messaging
    Public Enum MessageKeyDataType
        NoKey
    End Enum
End Namespace

Namespace MicroFour.StrataFrame.UI
    Public NotInheritable Class Localization
        Public Shared Property MessageKeyType As Messaging.MessageKeyDataType
        Public Shared Property MessageLocaleID As Integer

        ''' <summary>
        ''' The language in force for the application: that of the current UI culture.
        ''' </summary>
        Public Shared Function GetActiveLanguage(ByVal applicationKey As String) As Integer
            Return CultureInfo.CurrentUICulture.LCID
        End Function
    End Class

    Public Enum ListPopulationType
        Manual
        Dynamic
    End Enum

    ''' <summary>
    ''' A Dynamic list's items: the rows that MethodToExecute fills into a new BusinessObjectType.
    ''' </summary>
    Public Class ListPopulationSettings
        Public Property BusinessObjectType As String
        Public ReadOnly Property DisplayFieldNames As New List(Of String)
        Public Property FormatString As String
        Public Property MethodToExecute As String
        Public Property ValueMember As String
    End Class
End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms
    Public Class StandardForm
        Inherits Form

        Public Property PrimaryBusinessObject As Business.BusinessLayer
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label

        Public Property IgnoreManageReadOnlyState As Boolean
        Public Property ParentContainer As ContainerControl
    End Class

    ''' <summary>
    ''' Fills its list from PopulationDataSourceSettings when Dynamic, and binds BindingProperty to the BindingField of
    ''' BusinessObject, editable only while that object is editing.
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

        Public Property BindingField As String
        Public Property BindingProperty As String = "SelectedValue"
        Public Property BusinessObject As Business.BusinessLayer
        Public Property BusinessObjectEvaluated As Boolean
        Public Property ParentContainer As ContainerControl
        Public Property PopulationDataSourceSettings As ListPopulationSettings
        Public Property PopulationType As ListPopulationType

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If PopulationType = ListPopulationType.Dynamic Then
                Dim settings = PopulationDataSourceSettings
                Dim source As Business.BusinessLayer = Activator.CreateInstance(AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(settings.BusinessObjectType)).First(Function(t) t IsNot Nothing))
                CallByName(source, settings.MethodToExecute.Split(";"c)(0), CallType.Method)
                DisplayMember = "Text"
                ValueMember = "Value"
                DataSource = source.CurrentDataTable.Rows.Cast(Of DataRow).Select(Function(row) New With {
                    .Text = String.Format(settings.FormatString, settings.DisplayFieldNames.Select(Function(field) row(field)).ToArray()),
                    .Value = row(settings.ValueMember)}).ToList()
            End If
            If BusinessObject IsNot Nothing Then
                BusinessObject.Bindings.Add(DataBindings.Add(BindingProperty, BusinessObject, BindingField, False, DataSourceUpdateMode.Never))
                Enabled = BusinessObject.IsEditing
            End If
        End Sub

        ''' <summary>
        ''' A chosen item is written to the bound field at once, but not while the control is showing that field.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If BusinessObject IsNot Nothing AndAlso Not BusinessObject.Refreshing Then
                For Each binding As Binding In DataBindings
                    binding.WriteValue()
                Next
            End If
        End Sub

        ''' <summary>
        ''' A DropDownList shows only the items of its list: any other text leaves it blank.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                If DropDownStyle = ComboBoxStyle.DropDownList Then SelectedIndex = FindStringExact(value) Else MyBase.Text = value
            End Set
        End Property
    End Class
End Namespace
