' The program's string resources (Resources.resx).
Namespace My.Resources
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("ClientesConDeuda.Resources", GetType(Resources).Assembly)

        Private Function Texto(ByVal nombre As String) As String
            Return ResourceManager.GetString(nombre)
        End Function

        Friend ReadOnly Property tablaFacturas As String = Texto("tablaFacturas")
        Friend ReadOnly Property tablaFacturasNuevo As String = Texto("tablaFacturasNuevo")
        Friend ReadOnly Property ObtenerNameSpace As String = Texto("ObtenerNameSpace")
        Friend ReadOnly Property ProveedorSql As String = Texto("ProveedorSql")
        Friend ReadOnly Property proveedorEspia As String = Texto("proveedorEspia")
        Friend ReadOnly Property NombreEmpresa As String = Texto("NombreEmpresa")
        Friend ReadOnly Property Castellano As String = Texto("Castellano")
        Friend ReadOnly Property Proveedor As String = Texto("Proveedor")
        Friend ReadOnly Property Database5 As String = Texto("Database5")
        Friend ReadOnly Property Subcadena As String = Texto("Subcadena")
    End Module
End Namespace
