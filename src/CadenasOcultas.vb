' Readers of the program's hidden string store, by offset. The store is not in this project, so
' every offset reads as an empty string.
Module cmd
    Public Function idiomasSQL(ByVal posicion As Integer) As String
        Return String.Empty
    End Function

    Public Function PropietariosSegunIdioma(ByVal posicion As Integer) As String
        Return String.Empty
    End Function
End Module
