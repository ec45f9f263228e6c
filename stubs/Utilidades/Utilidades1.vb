' Stand-in for the maker's Utilidades library: the licence client. There is no licence server
' here, so it always refuses.
Namespace Global.Utilidades
    Public Class Utilidades1
        Public Sub New(ByVal oData As ConexionBD, ByVal intentosWeb As Integer, ByVal soloLetras As String, ByVal servidorWeb As String, ByVal ruta As String)
        End Sub

        ' 1 is a full licence, 2 a dated one; this stand-in gives neither.
        Public Function ObtenerTipoLic() As String
            Return "0"
        End Function

        Public Function ComprobarFechas(ByVal tipoLic As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
