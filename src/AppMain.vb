Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.UI
Imports MicroFour.StrataFrame.Application
Imports MicroFour.StrataFrame.Configuration
Imports MicroFour.StrataFrame.Data

Public NotInheritable Class AppMain

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the clipboard
    ''' and drag-and-drop.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' This must run before any control is created, so it comes ahead of RunApplication.
        System.Windows.Forms.Application.EnableVisualStyles()

        'StrataFrameApplication - Handle static events that will be raised when running the application
        AddHandler StrataFrameApplication.ShowGateway, AddressOf ShowGateway
        AddHandler StrataFrameApplication.InitializingApplication, AddressOf InitApplication
        AddHandler StrataFrameApplication.SetDataSources, AddressOf SetDataSources
        AddHandler StrataFrameApplication.UnhandledExceptionFound, AddressOf UnhandledExceptionFound
        AddHandler StrataFrameApplication.ShowLoginAndInitializeForm, AddressOf ShowLoginAndInitMainForm

        ' The handlers are attached before this call because RunApplication raises these events
        ' while it runs.
        StrataFrameApplication.RunApplication()
        End

    End Sub

#Region "Events Handlers Called by the AppMain"
    Private Shared Sub SetDataSources()
        ConnectionManager.ApplicationKey = "StrataFrameSample"
        ConnectionManager.ApplicationDefaultTitle = "ComboSample Connection"
        ConnectionManager.ApplicationDefaultDescription = "This application connection is used by ComboSample"

        ConnectionManager.AddRequiredDataSourceItem("", "SQL Connection", DataSourceTypeOptions.SQLServer, "StrataFrameSample", "This connection is used by WindowsApplication1.")

        ConnectionManager.SetConnections()
    End Sub

    Private Shared Sub ShowGateway(ByVal e As ShowGatewayEventArgs)
        ' With this False, closing the main window ends the application instead of returning to
        ' the gateway screen.
        e.ShowGatewayAfterMainFormClose = False
    End Sub

    Private Shared Sub ShowLoginAndInitMainForm(ByVal e As ShowLoginAndInitFormEventArgs)
    End Sub

    Private Shared Sub InitApplication(ByVal e As InitializingApplicationEventArgs)
        'Add the Main Form to the list of valid Forms
        'This list is validated when the Menu Items are executed.
        e.Forms.Add(GetType(Form1))

        'Specify how the Messaging framework work.
        MicroFour.StrataFrame.UI.Localization.MessageKeyType = Messaging.MessageKeyDataType.NoKey
        ' Specify which language the Messaging framework uses.
        Localization.MessageLocaleID = Localization.GetActiveLanguage("ComboSample")
    End Sub

    Private Shared Sub UnhandledExceptionFound(ByVal e As UnhandledExceptionFoundEventArgs)
    End Sub
#End Region
End Class
