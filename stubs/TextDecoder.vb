' Stand-in for the library's hidden string table, Localization.TextDecoder. It decodes nothing:
' each entry returns its own name in place of the hidden text.
Namespace Localization
    Friend Class TextDecoder
        Friend Shared Function GetTextEntry020() As String
            Return "TextEntry020"
        End Function
    End Class
End Namespace
