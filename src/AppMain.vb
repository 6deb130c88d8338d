Imports MicroFour.StrataFrame.Data
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Security

Public NotInheritable Class AppMain
	<STAThread()> _
	Public Shared Sub Main()

		Application.EnableVisualStyles()

		AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.ShowGateway, AddressOf ShowGateway
		AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.InitializingApplication, AddressOf InitApplication
		AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.SetDataSources, AddressOf SetDataSources
		AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.UnhandledExceptionFound, AddressOf UnhandledExceptionFound
		AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.ShowLoginAndInitializeForm, AddressOf ShowLoginAndInitMainForm

		MicroFour.StrataFrame.Application.StrataFrameApplication.RunApplication()

		End

	End Sub

	Private Shared Sub SetDataSources()

		'StrataFrame apps support multiple connection sets that are accessed via different keys.
		'The key should always be set in multi-connection apps to prevent circumstances during
		'initialization where the user accidentally specifies a null key.

		ConnectionManager.ApplicationKey = "ApplicationBase"

		ConnectionManager.ApplicationDefaultTitle = "Application Base Connection"

		ConnectionManager.ApplicationDefaultDescription = "This application connection is used by TORLANOR's Application Base."

		ConnectionManager.AddRequiredDataSourceItem("", "SQL Connection", DataSourceTypeOptions.SqlServer, "ApplicationBase", _
			"This connection is used by TORLANOR's Application Base.")

		ConnectionManager.SetConnections()

		'Data source key used to access the security database.
		SecurityBasics.SecurityDataSourceKey = ""

	End Sub

	'This procedure will be called by the ShowGateway event in StrataFrameApplication. This event and procedure
	'allow you to determine what you wish to do with the gateway form after the main form is closed.
	'You can chose whether or not you want to display the gateway form by
	'setting e.ShowGatewayAfterMainFormClose.
	Private Shared Sub ShowGateway(ByVal e As MicroFour.StrataFrame.Application.ShowGatewayEventArgs)

		e.ShowGatewayAfterMainFormClose = False

	End Sub

	'This procedure will be called by the ShowLoginAndInitializeForm event in StrataFrameApp.  Use this event
	'if you wish to do something before the login form appears and/or before your main form is initialized.
	'For example you can specify the type of login form you want to use.
	'
	'The ShowLoginAndAuthUser method in the Login class shows the login form and authenticates the user. It returns
	'true if the user was authenticated successfully and false otherwise, so the main form is only
	'displayed when the user is authenticated.
	Private Shared Sub ShowLoginAndInitMainForm(ByVal e As MicroFour.StrataFrame.Application.ShowLoginAndInitFormEventArgs)

		Login.LoginFormType = GetType(TORLANORLogin)
		e.ShowMainForm = Login.ShowLoginAndAuthUser(True)

	End Sub

	'Place all of your forms in the Forms collection and initialize anything else you may need here.
	Private Shared Sub InitApplication(ByVal e As MicroFour.StrataFrame.Application.InitializingApplicationEventArgs)

		'Required forms
		e.Forms.Add(GetType(MainFrame))

		' Initialize the application based on messaging
		' architecture (Typically only necessary for localization projects)
		MicroFour.StrataFrame.UI.Localization.MessageKeyType = MicroFour.StrataFrame.Messaging.MessageKeyDataType.XML
		MicroFour.StrataFrame.UI.Localization.MessageLocaleID = MicroFour.StrataFrame.UI.Localization.GetActiveLanguage("ApplicationBase")

		'Retrieves the security preferences, such as "always block" permissions.
		'This line should be called only once per application session.
		MicroFour.StrataFrame.Security.BusinessObjects.SFSPreferencesBO.RetrieveSecurityPreferences()

		'The key below is used to encrypt password data.
		'It MUST match the key used by your authentication information store.
		SecurityBasics.SetSecurityKeyAndVectorForUserAuthentication("<SECURITY_KEY>")

		'Starts monitoring the user session; after the idle timeout a password protected
		'lock screen is shown to the user.
		MicroFour.StrataFrame.Security.SessionLock.StartSessionMonitoring()
		'The SessionLockKey specifies which key will force the lock screen to appear.
		MicroFour.StrataFrame.Security.SessionLock.SessionLockKey = Keys.F11

		'Name and password for the administrator user; the password is a setting in App.config.
		SecurityBasics.AdministratorUserName = "Administrator"
		SecurityBasics.AdministratorPassword = System.Configuration.ConfigurationManager.AppSettings("AdministratorPassword")

		' Set the primary key for the administrator user.
		SecurityBasics.AdministratorUserPk = -1

		'Name and password for the security maintenance user; the password is a setting in App.config.
		SecurityBasics.SecurityMaintenanceUserName = "SecurityUser"
		SecurityBasics.SecurityMaintenancePassword = System.Configuration.ConfigurationManager.AppSettings("SecurityMaintenancePassword")

		' Set the primary key for the security maintenance user.
		SecurityBasics.SecurityMaintenanceUserPk = -2

		'Default permission info used when no other permission applies.
		SecurityBasics.DefaultPermissionInfo = New MicroFour.StrataFrame.Security.PermissionInfo(MicroFour.StrataFrame.Security.PermissionAction.Grant, "Access Denied.", MicroFour.StrataFrame.Security.DeniedActions.Disable)

		'This determines the default permission action that is performed
		'for a control or form based on the permission rights of the current user or role.
		SecurityBasics.DefaultPermissionAction = MicroFour.StrataFrame.Security.PermissionAction.Grant

		'This variable is used to set the message that is displayed
		'when a user is denied access.
		SecurityBasics.DefaultBlockedMsg = "Access Denied."

		'This variable is used as the replacement character for
		'any characters in the text of the bound object that are matched by
		'the BlockedReplacementRegex regular expression string pattern.
		SecurityBasics.BlockedReplacementCharacter = "*"c

		'Characters matched by this pattern are replaced when the text is blocked.
		SecurityBasics.BlockedReplacementRegex = "[A-Za-z0-9@]"

		'Windows Authentication is not allowed.
		SecurityBasics.AllowWindowsAuth = False


	End Sub

	'The UnhandledException event allows you to find and fix any unhandled errors
	'during testing of your application and before final release.
	Private Shared Sub UnhandledExceptionFound(ByVal e As MicroFour.StrataFrame.Application.UnhandledExceptionFoundEventArgs)


	End Sub

End Class
