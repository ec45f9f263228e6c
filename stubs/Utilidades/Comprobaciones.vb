' Stand-in for the maker's Utilidades library: checks on what is typed in the program's boxes.
Namespace Global.Utilidades
    Public Class Comprobaciones
        ' Lets through digits, one decimal separator (typed as "." or ",") and Backspace, with at
        ' most decimales digits after the separator; any other key becomes no character.
        Public Function textoNumerico(ByVal tecla As Char, ByVal sender As Object, ByVal decimales As Integer) As Char
            Dim caja = CType(sender, TextBox)
            Dim separador = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' What the box holds once the key replaces the selection.
            Dim resto = caja.Text.Remove(caja.SelectionStart, caja.SelectionLength)
            If tecla = ControlChars.Back Then Return tecla
            If tecla = "."c OrElse tecla = ","c Then Return If(resto.Contains(separador), Nothing, separador(0))
            If Not Char.IsDigit(tecla) Then Return Nothing
            Dim posicion = resto.IndexOf(separador)
            If posicion >= 0 AndAlso caja.SelectionStart > posicion AndAlso resto.Length - posicion - 1 >= decimales Then Return Nothing
            Return tecla
        End Function
    End Class
End Namespace
