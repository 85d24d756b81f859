Namespace PropertyGrid_Custom.Types
Public Class Custom_String
    Public Property Text As String
End Class
End Namespace
