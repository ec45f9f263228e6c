' Test helpers: a database made from the shipped schema in a temporary folder, the screen opened
' on it as the start opens it, and calls of the screen's private handlers.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Ayudantes
    Implements IDisposable

    Public ReadOnly Carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "ccd" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Conexion As Object
    Public ReadOnly BD As Utilidades.ConexionBD
    Public Pantalla As frmClientesConDeuda

    Public Sub New(Optional ByVal cadena As String = Nothing)
        IO.Directory.CreateDirectory(Carpeta)
        ' The program's OLE DB stand-in shares its name with System.Data's type: made by name.
        Dim tipo = GetType(frmClientesConDeuda).Assembly.GetType("System.Data.OleDb.OleDbConnection")
        Conexion = Activator.CreateInstance(tipo, If(cadena, "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Carpeta & "\Datos.accdb"))
        Conexion.Open()
        BD = New Utilidades.ConexionBD(Conexion)
        oData = BD
        DirIdioma = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Idiomas", "Castellano")
        cfgControlDeudasClientesRepartidos = False
    End Sub

    ' Runs statements of test data.
    Public Sub Datos(ByVal sql As String)
        BD.Ejecutar(sql)
    End Sub

    ' A customer's debt of one installment; what was paid stands as one payment in Caja.
    Public Sub Deuda(ByVal id As Integer, ByVal cliente As Integer, ByVal nombre As String, ByVal importe As Double, ByVal pagado As Double)
        BD.Ejecutar("INSERT OR IGNORE INTO Clientes (id_Cliente, Nombres, Apellidos, cta_contable) VALUES (?, ?, 'Gil', ?)", cliente, nombre, 4300000 + cliente)
        BD.Ejecutar("INSERT INTO Deudas (Codigo_Cta_Cont, Id_Cliente, IdSubAgenda, Fecha, Importe, Pagado) VALUES (?, ?, ?, '2024-03-01', ?, ?)", id, cliente, cliente, importe, pagado)
        BD.Ejecutar("INSERT INTO Deuda_Pagos (Id_Pago, Id_CtaCteCab, Fecha_Vencimiento, Abono) VALUES (?, ?, '2024-04-01', ?)", id, id, pagado)
        If pagado > 0 Then BD.Ejecutar("INSERT INTO Caja (Codigo_Cta_Cont, Id_Pago, Fecha, Importe, Cod_Empleado, cod_formas_pago) VALUES (?, ?, '2024-03-05', ?, 1, 1)", id, id, pagado)
    End Sub

    Public Function Valor(ByVal sql As String) As Object
        Return BD.ConsultaBD_DataTable(sql).Rows(0)(0)
    End Function

    ' Opens and shows the screen as the start does, behind the licence check: Windows raises Shown
    ' (the check) only when messages are pumped after Show, Mono within Show unless its form
    ' already counts Shown as raised; so that is set first, and no messages are pumped.
    Public Function Abrir(Optional ByVal idioma As String = "Castellano") As frmClientesConDeuda
        Pantalla = Crear(idioma)
        GetType(Form).GetField("shown_raised", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Pantalla, True)
        Pantalla.Show()
        Return Pantalla
    End Function

    Public Function Crear(Optional ByVal idioma As String = "Castellano") As frmClientesConDeuda
        Return frmClientesConDeuda.Instance(Conexion, "", "", New Utilidades.Redimensionar(Conexion, "", ""), idioma, 0)
    End Function

    Public Shared Function Llamar(ByVal objeto As Object, ByVal metodo As String, ParamArray args() As Object) As Object
        Return objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objeto, args)
    End Function

    Public Shared Function Campo(ByVal objeto As Object, ByVal nombre As String) As Object
        Return objeto.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objeto)
    End Function

    ' Clicks a cell of a grid of the screen.
    Public Sub Pulsar(ByVal grid As DataGridView, ByVal fila As Integer, ByVal columna As String)
        Dim nombre = If(grid Is Pantalla.gridPagos, "PagosDeLaDeuda", "grid_Deudas_CellClick")
        Llamar(Pantalla, nombre, grid, New DataGridViewCellEventArgs(grid.Columns(columna).Index, fila))
    End Sub

    ' Clicks the shown debt of that customer in grid_Deudas.
    Public Sub Elegir(ByVal cliente As String, Optional ByVal columna As String = "Cliente")
        Pulsar(Pantalla.grid_Deudas, Pantalla.grid_Deudas.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Visible AndAlso CStr(r.Cells("Cliente").Value) = cliente).Index, columna)
    End Sub

    ' Rows of a grid that are shown, as the values of one column.
    Public Shared Function Visibles(ByVal grid As DataGridView, ByVal columna As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(columna).Value)).ToList()
    End Function

    ' Answers the next dialog that opens (the newest form of that type): the action gets the
    ' dialog and closes it.
    Public Shared Sub AlAbrirse(Of T As Form)(ByVal accion As Action(Of T))
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim dialogo = Application.OpenForms.OfType(Of T).LastOrDefault()
                                   If dialogo IsNot Nothing AndAlso dialogo.Visible Then
                                       reloj.Stop()
                                       accion(dialogo)
                                   End If
                               End Sub
        reloj.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Pantalla IsNot Nothing AndAlso Not Pantalla.IsDisposed Then Pantalla.Close()
        Pantalla = Nothing
        Conexion.Close()
        Try
            IO.Directory.Delete(Carpeta, True)
        Catch
        End Try
    End Sub
End Class
