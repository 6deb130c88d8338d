' Stand-in for the forms framework's MicroFour.StrataFrame.UI part (see README.md).
Namespace MicroFour.StrataFrame.UI

    Public Enum CloseButtonType
        RemoveControl
    End Enum

    Public Class Localization

        Public Shared MessageKeyType As Messaging.MessageKeyDataType
        ' The locale of the entries that MessageForm.ShowMessageByKey prefers.
        Public Shared MessageLocaleID As Integer

        Public Shared Function GetActiveLanguage(ByVal applicationKey As String) As Integer
            Return Threading.Thread.CurrentThread.CurrentUICulture.LCID
        End Function

    End Class

End Namespace
