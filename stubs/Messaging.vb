' Stand-in for the forms framework's MicroFour.StrataFrame.Messaging part (see README.md): a modal
' message with an OK button; keyed messages come from Messages.xml beside the program.
Namespace MicroFour.StrataFrame.Messaging

    Public Enum MessageKeyDataType
        XML
    End Enum

    Public Enum MessageFunction
        Okay
    End Enum

    Public Enum MessagingIcon
        RedClose
    End Enum

    Public Enum MessagingSounds
        Exclamation
    End Enum

    Public Class MessageForm
        Inherits Form

        Public Const MessageFileName As String = "Messages.xml"

        Friend ReadOnly lblMessage As New System.Windows.Forms.Label
        Friend ReadOnly cmdOk As New Button

        Private Sub New(ByVal title As String, ByVal message As String, ByVal details As String)
            Dim icon As New PictureBox With {.Image = SystemIcons.Error.ToBitmap(), .Location = New Point(12, 12), .Size = New Size(32, 32)}

            Text = title
            lblMessage.Text = message
            If details.Length > 0 Then lblMessage.Text &= vbCrLf & vbCrLf & details
            lblMessage.Location = New Point(56, 12)
            lblMessage.Size = New Size(320, 64)
            cmdOk.Text = "OK"
            cmdOk.DialogResult = DialogResult.OK
            cmdOk.Location = New Point(300, 84)
            AcceptButton = cmdOk
            CancelButton = cmdOk
            ClientSize = New Size(390, 118)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            Controls.AddRange(New Control() {icon, lblMessage, cmdOk})
        End Sub

        ''' <summary>
        ''' This stub ignores the function, icon and sound arguments. It always plays the
        ''' exclamation sound and shows the error icon with an OK button, whereas StrataFrame shows
        ''' the buttons and icon it is given.
        ''' </summary>
        Public Shared Sub ShowMessage(ByVal title As String, ByVal message As String, ByVal details As String, ByVal [function] As MessageFunction, ByVal icon As MessagingIcon, ByVal sound As MessagingSounds)
            Media.SystemSounds.Exclamation.Play()
            Using form As New MessageForm(title, message, details)
                form.ShowDialog()
            End Using
        End Sub

        ' Shows the title and text kept under the key in the message file, in the entry for
        ' Localization.MessageLocaleID where there is one, else in the key's other entry.
        Public Shared Sub ShowMessageByKey(ByVal key As String)
            Dim file As XDocument = XDocument.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, MessageFileName))
            Dim entries = From entry In file.Root.Elements("Message") Where entry.@Key = key
                          Order By If(entry.@LocaleID = UI.Localization.MessageLocaleID.ToString(), 0, 1)
            Dim found As XElement = entries.First()

            ShowMessage(found.<Title>.Value, found.<Text>.Value, "", MessageFunction.Okay, MessagingIcon.RedClose, MessagingSounds.Exclamation)
        End Sub

    End Class

End Namespace
