' An employee, as frmEmpleados returns the chosen one.
Public Class Tabla_Empleados
    Public Property Cod_Empleado As Long
End Class
