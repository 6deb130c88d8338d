''' <summary>
''' An empty public class, with no members, state or behaviour.
''' </summary>
Public Class TORLANORNavigator

End Class
