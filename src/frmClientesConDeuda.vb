Option Compare Text
Imports Utilidades
Imports Utilidades.ConexionBD
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO.Ports
Imports LocucionVoz
Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Dim mvarwidth As Double
    Dim mvarheight As Double
    Dim color As Utilidades.Colorear
    Private _tablaFacturas As String = My.Resources.tablaFacturas
    Private tieneFactElect As Boolean = (My.Settings.FacturaElectronica <> 0)
    Private nroCuenta1 As Long = My.Settings.NroCuenta1
    Private cliente_caja As Long = My.Settings.cliente_caja
    Private _contrato As BindingSource = New BindingSource()
    Private nroCuenta2 As Long = My.Settings.NroCuenta2
    Private _tot_caja As Double = My.Settings.tot_acepta_caja
    Private ultimaCuentaFacturada As String = ""
    Private Usuario_autoriza1 As Boolean = (My.Settings.Usuario_confirma <> 0)
    Private conex As OleDbConnection
    Private conexBD As Utilidades.ConexionBD
    Private discoBD As String
    Private ProcBD As String
    Private tabla As String
    Private tamaño As Utilidades.Redimensionar
    Private idiomaTrad As String
    Private BaseDatos As String
    Private traduce As Utilidades.Idiomas
    Private conn_proveedores As OleDbConnection
    Private colorLetra As Color
    Private colorBorde As Color

    Friend WithEvents cmd_Salir As System.Windows.Forms.Button

    Private Shared MyInstance As frmClientesConDeuda

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal clienteCaja As Long)
        ' ---- Inicia el proceso de creación del formulario ----
        MyBase.New()
        InitializeComponent()

        'añado la conexion que me pasan
        Me.conex = conexion

        'lanzo la función de conexión a la BD
        Me.conexBD = New Utilidades.ConexionBD(Me.conex)

        'obtengo el disco donde está la BD
        Me.discoBD = disco

        'obtengo el procesador que se está empleando en el ordenador
        Me.ProcBD = proc

        'lanzo la clase colorear
        color = New Utilidades.Colorear(Me.conex, Me.discoBD, Me.ProcBD, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + My.Resources.ObtenerNameSpace + Me.GetType.ToString)

        'hago que este form se adapte a la resolución
        Me.tamaño = tamaño

        'idioma del sistema
        Me.idiomaTrad = idiomaTrad

        'compruebo si la tabla de facturas existe o no
        Me.tabla = Me.discoBD + Me.ProcBD
        Me.AbroConexionInformes()

        'obtengo el nombre de la bd a la que estoy conectado
        Me.BaseDatos = obtenerNombreBD()

        'si el proveedor es SQLOLEDB o espia
        If LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.ProveedorSql) Or LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.proveedorEspia) Then
            Me.tieneFactElect = (My.Settings.FacturaElectronicaNorm <> 0)
            Me._tablaFacturas = My.Resources.tablaFacturasNuevo
        End If

        'lanzo la ventana principal
        lanzarPrincipal()

        'obtengo el id del cliente 
        Me.cliente_caja = clienteCaja

    End Sub
    Public Sub New()
        ' ---- Inicia el proceso de creación del formulario ----
        MyBase.New()
        InitializeComponent()

        ' Fills discoBD and ProcBD by reference; the size, colour and tabla steps below depend on
        ' them.
        ObtenerDisco_Procesador(Me.discoBD, Me.ProcBD)
        'este formulario es invocado sin el juego de cuentas o la conexión abierta
        'me creo una conexióin
        Me.conexBD = ConexionBD.AbrirConexion
        Me.conex = Me.conexBD._conexion
        'hago que este form se adapte a la resolución
        Me.tamaño = New Utilidades.Redimensionar(Me.conex, Me.discoBD, Me.ProcBD)
        color = New Utilidades.Colorear(Me.conex, Me.discoBD, Me.ProcBD, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + My.Resources.ObtenerNameSpace + Me.GetType.ToString)
        'compruebo si la tabla de facturas existe o no
        Me.tabla = Me.discoBD + Me.ProcBD
        Me.AbroConexionInformes()

        'obtengo el nombre de la bd a la que estoy conectado
        Me.BaseDatos = obtenerNombreBD()

        'obtengo el idioma de traduccion
        Me.idiomaTrad = "Castellano"
        'obtengo el idioma con el que trabaja el programa
        Dim dr As DataTableReader
        dr = Me.conexBD.ConsultaBD_DataTableReader("SELECT Idioma FROM Configuracion WHERE  NombreEmpresa='" & My.Resources.NombreEmpresa & "'")
        If dr.Read Then
            ' A missing Configuracion row or a null Idioma both leave the language as Castellano.
            Me.idiomaTrad = IIf(IsDBNull(dr("Idioma")), "Castellano", dr("Idioma"))
        End If
        'si el proveedor es SQLOLEDB o espia
        If LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.ProveedorSql) Or LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.proveedorEspia) Then
            Me.tieneFactElect = (My.Settings.FacturaElectronicaNorm <> 0)
            Me._tablaFacturas = My.Resources.tablaFacturasNuevo
        End If
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' The arguments are used only when no instance exists yet; later calls just bring the existing
    ''' form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal clienteCaja As Long) As frmClientesConDeuda
        Get
            If MyInstance Is Nothing Then
                MyInstance = New frmClientesConDeuda(conexion, disco, proc, tamaño, idiomaTrad, clienteCaja)
            Else
                MyInstance.Activate()
            End If
            Return MyInstance
        End Get
    End Property
    ' The view of the invoice table in use; with electronic invoicing, only the invoices sent.
    Private Sub CrearVista()
        Me.conexBD.Ejecutar("DROP VIEW IF EXISTS Vista_Facturas")
        Me.conexBD.Ejecutar("CREATE VIEW Vista_Facturas AS SELECT * FROM " & Me._tablaFacturas & If(Me.tieneFactElect, " WHERE SN = 'S'", ""))
    End Sub

    Sub lanzarPrincipal()

        CrearVista()

        ' Cambiar color del formulario
        color.ColorearFormulario(Me)

        'Redimensionar
        Me.tamaño.ObtenerDimensiones(Me.mvarwidth, Me.mvarheight)
        Me.tamaño.CambiarTamaño(Me, Me.Width, Me.Height, Me.mvarwidth, Me.mvarheight, False)
        ' The size after adaptation becomes the reference for later resizing.
        Me.mvarwidth = Me.Width
        Me.mvarheight = Me.Height

        ' Sentencias de traducción
        TraducirIdiomas()

        'cargo los controles de traduccion
        CargarDatosIniciales()
        'color de los button
        Me.colorLetra = color.Obtenercolorletra
        ' Read after ColorearFormulario, so it holds the border colour already applied.
        Me.colorBorde = cmd_Salir.FlatAppearance.BorderColor

    End Sub
#Region "Tratamiento de idiomas"
    Private Sub TraducirIdiomas()

        ' The form is built in Castellano, so only other languages are translated; Option Compare
        ' Text makes this test case-insensitive.
        If Me.idiomaTrad <> My.Resources.Castellano Then
            Me.traduce = New Utilidades.Idiomas
            Me.traduce.TraducirFormulario(Me.conex, Me)
        End If

    End Sub
#End Region
#Region "abro conexion Informes"
    Sub AbroConexionInformes()
        ' Only builds the connection to the database in the program folder; it is not opened here.
        Dim cadena As String = My.Resources.Proveedor + System.Windows.Forms.Application.StartupPath + My.Resources.Database5
        Me.conn_proveedores = New OleDb.OleDbConnection(cadena)
    End Sub
#End Region
#Region "obtengo nombres de la BD"
    Public Function obtenerNombreBD() As String
        Dim nombreBD_cliente As String = ""

        'recupero el nombre
        nombreBD_cliente = Split(System.IO.Path.GetFileName(Me.conex.DataSource), My.Resources.Subcadena, 12, CompareMethod.Binary)(0)

        'si el provider es de SQLOLEDB o proveedor espia obtengo el catalog de la bd que he abierto
        If LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.ProveedorSql) Or LCase(Me.conexBD._conexion.ConnectionString).Contains(My.Resources.proveedorEspia) Then
            ' On server providers the catalog name replaces the file name.
            nombreBD_cliente = Me.conexBD._conexion.Database
        End If


        Return UCase(nombreBD_cliente)
    End Function

#End Region
End Class
