' Deleting, changing and reprinting a payment of the selected debt.
Public Class PagosTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()
    ''' <summary>
    ''' Each instance gets its own catalogue; Dispose deletes its database and ticket files and
    ''' resets the globals the tests set.
    ''' </summary>
    Private ReadOnly catalogo As String = "Prueba" & Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, catalogo & ".db"))
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TKT" & catalogo & ".txt"))
        Nombre_Organizacion = "" : NBDAE = "" : Servidor = "" : ImpresoraTicket = ""
    End Sub

    ' A debt of 120 with payments of 50 and 20, selected: 50 pending.
    Private Function Seleccionada(ByVal b As Ayudantes) As frmClientesConDeuda
        ' The debt starts with 50 paid, and the extra Caja payment of 20 plus the updates bring
        ' Pagado and Abono to 70, leaving 120 - 70 = 50 pending.
        b.Deuda(12, 3, "Eva", 120, 50)
        b.Datos("INSERT INTO Caja (Codigo_Cta_Cont, Id_Pago, Fecha, Importe, Cod_Empleado, cod_formas_pago) VALUES (12, 12, '2024-03-20', 20, 1, 2);" &
                "UPDATE Deudas SET Pagado = 70; UPDATE Deuda_Pagos SET Abono = 70; INSERT INTO Empleados (Cod_Empleado, Nombre) VALUES (1, 'Marta')")
        Dim f = b.Abrir()
        ' Selecting Eva's debt fills gridPagos with its two payments; row 1 is the payment of 20,
        ' Secuencia 2.
        b.Pulsar(f.grid_Deudas, 0, "Cliente")
        Return f
    End Function

    <Fact>
    Public Sub Eliminar_borra_el_pago_anota_la_incidencia_y_sube_lo_pendiente()
        Dim f = Seleccionada(a)
        ' The employee handler must be in place before the click, since deleting asks for the
        ' employee while the click runs.
        Ayudantes.AlAbrirse(Of frmEmpleados)(Sub(d)
                                                 d.lista.SelectedIndex = 0
                                                 d.cmdAceptar.PerformClick()
                                             End Sub)
        a.Pulsar(f.gridPagos, 1, "Eliminar")
        Assert.Equal(50.0, CDbl(a.Valor("SELECT SUM(Importe) FROM Caja")))
        Assert.Equal(1L, a.Valor("SELECT COUNT(*) FROM Incidencias WHERE Cod_Empleado = 1 AND Condicion LIKE '%Secuencia = 2 %'"))
        ' Caja keeps only the 50, so Pagado and Abono fall from 70 to 50 and reselecting shows 120
        ' - 50 = 70 pending.
        Assert.Equal("50|50", a.Valor("SELECT Pagado || '|' || Abono FROM Deudas, Deuda_Pagos"))
        a.Pulsar(f.grid_Deudas, 0, "Cliente")
        Assert.Equal(FormatNumber(70, 2), f.txtPendientePago.Text)
    End Sub

    <Fact>
    Public Sub Modificar_cambia_el_importe_y_lo_pendiente_lo_sigue()
        Dim f = Seleccionada(a)
        Ayudantes.AlAbrirse(Of frmModificarDetallePago)(Sub(d)
                                                            d.txtImporte.Text = "35"
                                                            d.cmdAceptar.PerformClick()
                                                        End Sub)
        a.Pulsar(f.gridPagos, 1, "Modificar")
        ' Only the amount changes, and date and payment method stay; totals become 50 + 35 = 85
        ' and pending 120 - 85 = 35.
        Assert.Equal("2024-03-20|35|2", a.Valor("SELECT Fecha || '|' || Importe || '|' || cod_formas_pago FROM Caja WHERE Secuencia = 2"))
        Assert.Equal("85|85", a.Valor("SELECT Pagado || '|' || Abono FROM Deudas, Deuda_Pagos"))
        a.Pulsar(f.grid_Deudas, 0, "Cliente")
        Assert.Equal(FormatNumber(35, 2), f.txtPendientePago.Text)
    End Sub

    <Fact>
    Public Sub Con_la_caja_cerrada_no_se_elimina_ni_modifica()
        Nombre_Organizacion = "Tienda"
        Dim f = Seleccionada(a)
        a.Datos("INSERT INTO Caja_Cierres (Organizacion, Accion) VALUES ('Tienda', 'ELIMINAR'), ('Tienda', 'MODIFICAR')")
        a.Pulsar(f.gridPagos, 1, "Eliminar")
        a.Pulsar(f.gridPagos, 1, "Modificar")
        ' With closing rows for the organisation in Nombre_Organizacion both actions are refused:
        ' two payments totalling 70 remain and no incidence is written.
        Assert.Equal("2|70|0", a.Valor("SELECT COUNT(*) || '|' || SUM(Importe) || '|' || (SELECT COUNT(*) FROM Incidencias) FROM Caja"))
    End Sub

    <Fact>
    Public Sub Reimprimir_sin_impresora_la_pide_y_escribe_el_ticket()
        ' Reprinting is tested on the server provider, so the default helper is disposed and a
        ' second one is built; Dispose runs again later.
        a.Dispose()
        NBDAE = catalogo
        Servidor = "localhost"
        Using b As New Ayudantes("Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=" & catalogo)
            b.Datos("INSERT INTO Configuracion (CabeceraTKT, PieTKT, DatosEmpresa, NumDecimales) VALUES ('TIENDA EVA', 'Gracias', 'C/ Mayor 1', 2)")
            Dim f = Seleccionada(b)
            ' With no ImpresoraTicket configured, reprinting asks for a printer, saves the name to
            ' Configuracion and writes the ticket to a text file of that name.
            Ayudantes.AlAbrirse(Of Ticket.frmAvisoImpresora)(Sub(d)
                                                                 d.txtImpresora.Text = "TKT" & catalogo
                                                                 d.cmdAceptar.PerformClick()
                                                             End Sub)
            b.Pulsar(f.gridPagos, 1, "Reimprimir")
            Assert.Equal("TKT" & catalogo, b.Valor("SELECT ImpresoraTicket FROM Configuracion"))
            ' Expected ticket lines: header, company data, customer, the amounts formatted with
            ' FormatNumber to two decimals, the footer, then one blank line.
            Assert.Equal({"TIENDA EVA", "C/ Mayor 1", "Cliente: 3 Eva Gil", "Deuda: " & FormatNumber(50, 2), "Total anterior: 0",
                          "Pago: " & FormatNumber(20, 2), "Pendiente: " & FormatNumber(50, 2), "Gracias", ""},
                         IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TKT" & catalogo & ".txt")))
        End Using
    End Sub
End Class
