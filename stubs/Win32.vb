' Stand-in for the forms framework's MicroFour.StrataFrame.Win32 part (see README.md): values are kept
' through Microsoft.Win32.Registry, which Mono keeps in files.
Namespace MicroFour.StrataFrame.Win32

    Public Class RegistryRepository
        Inherits Component

        ' The full path of the key, such as HKEY_LOCAL_MACHINE\Software\Vendor\Product.
        Public Property RegistryKey As String

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Function ReadString(ByVal name As String, ByVal defaultValue As String) As String
            Dim value As Object = Microsoft.Win32.Registry.GetValue(RegistryKey, name, Nothing)
            If value Is Nothing Then Return defaultValue
            Return value.ToString()
        End Function

        Public Sub WriteValue(ByVal name As String, ByVal value As Object)
            Microsoft.Win32.Registry.SetValue(RegistryKey, name, value)
        End Sub

    End Class

End Namespace
