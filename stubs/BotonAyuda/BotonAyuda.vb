' Stand-in for the maker's BotonAyuda library: a help button that opens its WebAyuda address with
' the system's opener.
Namespace Global.BotonAyuda
    Public Class BotonAyuda
        Inherits Button

        Public Property WebAyuda As String = ""

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Process.Start("xdg-open", """" & WebAyuda & """")
        End Sub
    End Class
End Namespace
