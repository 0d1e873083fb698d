' Stand-in for one member of the VB run-time library, Microsoft.VisualBasic.Strings.Format, which
' the program calls unqualified as Format and Format$. The run-time on Windows formats a String
' that holds a number as that number ("470" with "###.000000" gives "470.000000"); Mono's run-time
' returns the style text itself. src/QUARORIO.vbproj compiles this file into the program, where
' this Format binds ahead of the imported one: it turns such a String into its number and hands
' everything on to the run-time's own Strings.Format.
Module FormatStandIn

    Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
        If TypeOf Expression Is String AndAlso IsNumeric(Expression) Then Expression = CDbl(Expression)
        Return Microsoft.VisualBasic.Strings.Format(Expression, Style)
    End Function
End Module
