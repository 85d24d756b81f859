' Converts between plain strings and Custom_String: Input wraps a value in a new Custom_String's
' Text, and Output reads Text back.
Namespace PropertyGrid_Custom.Types
Public Class Custom_String_Converter
    Public Function Input(ByVal Value As String) As Custom_String
        Dim Custom_String As New Custom_String With {.Text = Value}
        Return Custom_String
    End Function
    Public Function Output(ByVal Value As Custom_String) As String
        Return Value.Text
    End Function
End Class
End Namespace
