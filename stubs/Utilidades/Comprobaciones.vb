' Stand-in for the maker's Utilidades library: checks on what is typed in the program's boxes.
Namespace Global.Utilidades
    Public Class Comprobaciones
        ' Lets through digits, one decimal separator and Backspace, with at most decimales digits
        ' after the separator; any other key becomes Nothing (no character).
        Public Function textoNumerico(ByVal tecla As Char, ByVal sender As Object, ByVal decimales As Integer) As Char
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
