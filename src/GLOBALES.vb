' Constants and globals of the program that the screen reads; the start fills the globals.
Public Module GLOBALES
    Public Enum Estado
        Pendiente_de_pago = 0
    End Enum

    ' error_BD values: rows of the normal database and rows moved out of it.
    Public Const BaseDatos_Normal As Integer = 0
    Public Const BaseDatos_MAX As Integer = 1
    ' Parametro_Inicio row that tells which menu opened the screen.
    Public Const enumOrigenMenu_vieneDe As Integer = 1

    Public Const ct_si As String = "S"
    Public Const ct_pagados As String = "PAGADOS"
    Public Const ct_dosDecimales As Integer = 2
    Public Const CGrabar As String = " Fecha: "
    Public Const CFecha As String = "fechapago"
    Public Const CComa As String = ","
    Public Const CPunto As String = "."
    Public Const campo_error_BD As String = "error_BD"
    Public Const FicheroGBDSrvFac As Boolean = False

    ' Column names of grid_Deudas' query.
    Public Const ct_titulo_apellidos_y_nombre As String = "Cliente"
    Public Const ct_titulo_nombre As String = "Cliente"
    Public Const ct_titulo_num_factura As String = "Deuda"
    Public Const ct_titulo_fecha As String = "Fecha_Vencimiento"
    Public Const ct_titulo_importe As String = "Valor_Total"
    Public Const ct_titulo_pagado_cobro As String = "Abono"

    ' Totals and payments of a customer, motives of a list of debts.
    Public Const ct_txSql_total_cobros_cod_cliente As String = "SELECT SUM(Importe) AS Valor_Total FROM Deudas WHERE Id_Cliente = "
    Public Const ct_txSql_total_cobros_cod_cliente_end As String = " AND error_BD = 0"
    Public Const ct_txSql_total_cobros_cod_cliente_2_v1 As String = "SELECT SUM(Caja.Importe) AS Valor_Total FROM Caja INNER JOIN Deudas ON Deudas.Codigo_Cta_Cont = Caja.Codigo_Cta_Cont WHERE Deudas.Id_Cliente = "
    Public Const ct_txSql_total_cobros_cod_cliente_2_end_v1 As String = " AND Deudas.error_BD = 0"
    Public Const ct_txSql_cobros_cliente As String = "SELECT Caja.Fecha AS FECHA_TEXT, Caja.Importe AS MONTANTE_TEXT, Empleados.Nombre AS NOM_EMPLEADO_COBRO, formas_pago.descripcion AS FORMA_PAGO, Caja.Cod_Empleado AS COD_EMPLEADO, Caja.Secuencia AS SECUENCIA FROM (Caja LEFT JOIN Empleados ON Empleados.Cod_Empleado = Caja.Cod_Empleado) LEFT JOIN formas_pago ON formas_pago.cod_formas_pago = Caja.cod_formas_pago WHERE Caja.Codigo_Cta_Cont = "
    Public Const ct_txSql_cobros_cliente_end_parte1 As String = " AND ('"
    Public Const ct_txSql_cobros_cliente_end_parte2 As String = "' = '"
    Public Const ct_txSql_cobros_cliente_end_parte3 As String = "' OR '"
    Public Const ct_txSql_cobros_cliente_end_parte4 As String = "' = '')"
    Public Const ct_txSql_cobros_motivo As String = "SELECT Motivos.Cod_Motivo AS RN, Motivos.Motivo AS MOTIVO, Motivos.Fecha AS FECHA_TEXT, Empleados.Nombre AS Empleado FROM Motivos LEFT JOIN Empleados ON Empleados.Cod_Empleado = Motivos.Cod_Empleado WHERE Motivos.Codigo_Cta_Cont IN ("
    Public Const ct_txSql_end As String = "0) ORDER BY Motivos.Fecha"

    ' Settings of the program, filled by the start.
    Public cfgControlDeudasClientesRepartidos As Boolean
    Public IdUsuario As Long
    Public gNum_Psw As String = ""
    Public gUsrPSW As String = ""
    Public gNom_PC As String = Environment.MachineName
    Public gIPservidor As String = ""
    Public gNomBD_Local As String = ""
    Public gb_pasar_bd_nueva As String = ""
    Public gb_filtrar_cob_motivo As String = ""
    Public _actualizarTodos As Boolean
    Public Nombre_Organizacion As String = ""
    Public NBDAE As String = ""
    Public Servidor As String = ""
    Public USER_ As String = ""
    Public KeyS As String = ""
    Public ImpresoraTicket As String = ""
    Public NumDecimales As Integer = 2
    Public DatosConfiguracionEmpresa As String = ""
    Public CabeceraTKT As String = ""
    Public PieTKT As String = ""
    Public TextoPanelDetalle As String = "PAGOS REALIZADOS"
    Public DirIdioma As String = ""

    ' The screen's dialog-text catalogue in the current language.
    Public ReadOnly Property TD_ClientesConDeuda As String
        Get
            Return IO.Path.Combine(DirIdioma, "ClientesConDeuda.txt")
        End Get
    End Property

    ' Program-wide objects: the database, the licence client's inputs and the help.
    Public oData As Utilidades.ConexionBD
    Public vIntentosWeb As Integer
    Public vSoloLetras1 As String = ""
    Public vLetras As String = ""
    Public vServidor_Web As String = ""
    Public oAyuda As New Ayuda
    Public NAME_DB_USER As String = ""
    Public filtrarTienda As Boolean
    Public codTienda As String = ""
End Module

' Opens the program's help pages with the system's opener.
Public Class Ayuda
    Public Sub AbrirAyuda(ByVal tipo As String, ByVal ruta As String)
        ' Mono's shell execute does not reach xdg-open here, so it is called by name.
        Process.Start("xdg-open", """" & ruta.Replace("\"c, "/"c) & """")
    End Sub
End Class
