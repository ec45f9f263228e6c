' The program's start: opens the database named in the settings, fills the globals that the
' screen reads and opens the screen the way the program's menu does.
Imports System.Data.OleDb

Module Inicio
    Sub Main()
        Application.EnableVisualStyles()
        Dim conexion As New OleDbConnection(My.Settings.Conexion)
        conexion.Open()
        oData = New Utilidades.ConexionBD(conexion)
        IdUsuario = My.Settings.Usuario
        cfgControlDeudasClientesRepartidos = My.Settings.ControlDeudasRepartidos
        Nombre_Organizacion = My.Settings.Organizacion
        filtrarTienda = My.Settings.FiltrarTienda
        codTienda = My.Settings.CodTienda
        Servidor = conexion.DataSource
        gIPservidor = conexion.DataSource
        NBDAE = conexion.Database
        gNomBD_Local = conexion.Database
        DirIdioma = IO.Path.Combine(Application.StartupPath, "Idiomas", My.Settings.Idioma)
        Dim tamaño As New Utilidades.Redimensionar(conexion, "", "")
        Application.Run(frmClientesConDeuda.Instance(conexion, "", "", tamaño, My.Settings.Idioma, My.Settings.cliente_caja))
    End Sub
End Module
