' Plain stand-in for the maker's LocucionVoz library: the header control that reads the screen's
' help aloud (a sound device). It holds the designer's settings and says nothing.
Namespace Global.LocucionVoz
    Public Class LocucionVoz
        Inherits UserControl

        Public Property AudiosBotonAyuda As String = ""
        Public Property AudiosNomPrograma As String = ""
        Public Property AudiosTipoProgramaAyuda As String = ""
        Public Property CambiarTextoBoton As String = ""
        Public Property IdAudio As String = ""
    End Class
End Namespace
