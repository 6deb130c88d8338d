' Stand-in for the forms framework's MicroFour.StrataFrame.Application part (see README.md): written from
' its callers in src/, not the framework itself.
Namespace MicroFour.StrataFrame.Application

    Public Class InitializingApplicationEventArgs
        Inherits EventArgs

        ' The forms of the application; the first one is run as the main form.
        Public ReadOnly Forms As New List(Of Type)
    End Class

    Public Class ShowLoginAndInitFormEventArgs
        Inherits EventArgs

        Public ShowMainForm As Boolean = True
    End Class

    Public Class ShowGatewayEventArgs
        Inherits EventArgs

        Public ShowGatewayAfterMainFormClose As Boolean
    End Class

    Public Class UnhandledExceptionFoundEventArgs
        Inherits EventArgs

        Public ReadOnly Exception As Exception

        Public Sub New(ByVal exception As Exception)
            Me.Exception = exception
        End Sub
    End Class

    Public NotInheritable Class StrataFrameApplication

        Public Shared Event SetDataSources()
        Public Shared Event InitializingApplication(ByVal e As InitializingApplicationEventArgs)
        Public Shared Event ShowLoginAndInitializeForm(ByVal e As ShowLoginAndInitFormEventArgs)
        Public Shared Event ShowGateway(ByVal e As ShowGatewayEventArgs)
        Public Shared Event UnhandledExceptionFound(ByVal e As UnhandledExceptionFoundEventArgs)

        Public Shared Sub RunApplication()
            Dim init As New InitializingApplicationEventArgs

            RaiseEvent SetDataSources()
            RaiseEvent InitializingApplication(init)

            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf OnThreadException
            Try
                Do
                    Dim login As New ShowLoginAndInitFormEventArgs
                    RaiseEvent ShowLoginAndInitializeForm(login)
                    If Not login.ShowMainForm Then Exit Do

                    System.Windows.Forms.Application.Run(CType(Activator.CreateInstance(init.Forms(0)), Form))

                    Dim gateway As New ShowGatewayEventArgs
                    RaiseEvent ShowGateway(gateway)
                    If Not gateway.ShowGatewayAfterMainFormClose Then Exit Do
                Loop
            Finally
                RemoveHandler System.Windows.Forms.Application.ThreadException, AddressOf OnThreadException
            End Try
        End Sub

        Private Shared Sub OnThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
            RaiseEvent UnhandledExceptionFound(New UnhandledExceptionFoundEventArgs(e.Exception))
        End Sub

    End Class

End Namespace
