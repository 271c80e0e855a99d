Partial Public Class frmPrincipal
    Inherits Form

    ' The program's hidden strings. Their values and their decoding are not part of this source, so
    ' fTag gives an empty string for each of them.
    Private TAG6, TAG46, TAG47, TAG48, TAG49, TAG68, TAG69, TAG70, TAG71, TAG72, TAG73, TAG74, TAG75, TAG76, TAG77,
        TAG78, TAG79, TAG80, TAG81, TAG82, TAG83, TAG84, TAG85, TAG90, TAG91, TAG92, TAG93, TAG94, TAG95, TAG96 As String

    Private Function fTag(tag As String) As String
        Return ""
    End Function

End Class
