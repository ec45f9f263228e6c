' Opening the screen, the licence check, reopening, the database name.
Public Class ListadoTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
    End Sub

    <Fact>
    Public Sub Lista_solo_las_cuotas_pendientes_y_cierra_las_demas()
        ' Three debts: one with nothing owed, one fully paid (50 of 50), and 120 with 20 paid;
        ' only the last has a balance.
        a.Deuda(10, 1, "Ana", 0, 0)
        a.Deuda(11, 2, "Luis", 50, 50)
        a.Deuda(12, 3, "Eva", 120, 20)
        Dim f = a.Abrir()
        Assert.Equal({"Eva Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
        ' Opening the list also closes the cleared instalments by setting Estado to BaseDatos_MAX,
        ' while the one with a balance keeps 0.
        Assert.Equal(CLng(BaseDatos_MAX), a.Valor("SELECT Estado FROM Deuda_Pagos WHERE Id_Pago = 10"))
        Assert.Equal(CLng(BaseDatos_MAX), a.Valor("SELECT Estado FROM Deuda_Pagos WHERE Id_Pago = 11"))
        Assert.Equal(0L, a.Valor("SELECT Estado FROM Deuda_Pagos WHERE Id_Pago = 12"))
    End Sub

    <Fact>
    Public Sub Con_reparto_solo_lista_las_rutas_del_usuario()
        a.Deuda(10, 1, "Ana", 30, 0)
        a.Deuda(11, 2, "Luis", 40, 0)
        ' Both routes belong to user 5, but customer 1's assignment has estado 1 and customer 2's
        ' has estado 0; with the route check on, only Luis, customer 2, is listed.
        a.Datos("INSERT INTO Clientes_Rutas_Asignadas (Id_SubAgenda, Id_Ruta, estado) VALUES (2, 7, 0), (1, 8, 1);" &
                "INSERT INTO Rutas_Clientes_Usuarios (id_ruta, id_Usuario) VALUES (7, 5), (8, 5)")
        cfgControlDeudasClientesRepartidos = True
        IdUsuario = 5
        Dim f = a.Abrir()
        Assert.Equal({"Luis Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
    End Sub

    <Fact>
    Public Sub Sin_licencia_avisa_y_cierra_la_pantalla()
        Dim f = a.Crear()
        Dim avisado As Boolean
        ' The warning is closed as soon as it opens, and the screen shown without a licence is
        ' expected to dispose itself.
        Ayudantes.AlAbrirse(Of Avisos.frmModCaducado)(Sub(d)
                                                          avisado = True
                                                          d.Close()
                                                      End Sub)
        f.Show()
        Assert.True(avisado)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Salir_y_volver_a_abrir_da_una_pantalla_nueva()
        Dim f = a.Abrir()
        Ayudantes.Llamar(f, "cmd_Salir_Click", f.cmd_Salir, EventArgs.Empty)
        Assert.True(f.IsDisposed)
        Dim otra = a.Abrir()
        ' Once the exit button has disposed the form, Abrir must build a new instance rather than
        ' hand back the disposed one.
        Assert.NotSame(f, otra)
        Assert.False(otra.IsDisposed)
    End Sub

    <Fact>
    Public Sub El_nombre_de_la_base_es_el_fichero_o_el_catalogo()
        Assert.Equal("DATOS", a.Abrir().obtenerNombreBD())
        ' The helper is disposed here and again by Dispose, so a second call must do no harm.
        a.Dispose()
        Dim catalogo = "Prueba" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Using b As New Ayudantes("Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=" & catalogo)
            ' On a server provider the view of invoices follows FacturaElectronicaNorm: only those sent.
            Dim ajustes = GetType(frmClientesConDeuda).Assembly.GetType("ClientesConDeuda.My.MySettings").GetProperty("Default").GetValue(Nothing)
            ' The setting is reached by reflection through the generated My.MySettings.Default,
            ' and the Finally puts back 0 so later tests see the usual view.
            ajustes("FacturaElectronicaNorm") = 1
            b.Datos("INSERT INTO facturas (COD_FACTURA, SN) VALUES (1, 'S'), (2, 'N')")
            Try
                ' On the server provider the name is the catalogue, upper-cased.
                Assert.Equal(UCase(catalogo), b.Abrir().obtenerNombreBD())
            Finally
                ajustes("FacturaElectronicaNorm") = 0
            End Try
            Assert.Equal(1L, b.Valor("SELECT COUNT(*) FROM Vista_Facturas"))
        End Using
        ' The server-provider helper leaves a file named after the catalogue in the base
        ' directory, removed here.
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, catalogo & ".db"))
    End Sub

    <Fact>
    Public Sub El_sustituto_traduce_las_sentencias_de_SQL_Server()
        Dim r = a.BD.ConsultaBD_DataTable("SELECT 'a' + ' ' + 'b' AS T, isnull(NULL, 3) AS N, CONVERT(DECIMAL(18,2), 2.456) AS D, " &
                                         "CAST(CONVERT(VARCHAR(20), '2024-03-15', 112) AS INT) AS F, FORMAT('2024-03-15 10:00:00', 'yyyy-MM-dd') AS G").Rows(0)
        ' Values are converted with the invariant culture so the comparison holds under any
        ' locale: 2.456 rounds to 2.46 and style 112 gives 20240315.
        Assert.Equal({"a b", "3", "2.46", "20240315", "2024-03-15"}, r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())
    End Sub
End Class
