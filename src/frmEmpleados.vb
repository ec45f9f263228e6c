' Lists the employees; the chosen one is returned as Valor.
Public Class frmEmpleados
    Inherits Form

    Public Valor As Tabla_Empleados

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size)
        Throw New NotImplementedException()
    End Sub
End Class
