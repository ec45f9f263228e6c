' The history of paid invoices between two dates.
Public Class HistoricoTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()

    Public Sub New()
        ' Invoice 101 is dated 3/10. Invoice 102 is dated 3/15 at 17:45 and belongs to shop T2.
        ' Invoice 103 is dated 3/20 and belongs to T1. Only 103 has a verifactu record, with state
        ' 1.
        a.Datos("INSERT INTO Clientes (id_Cliente, cta_contable, razonsocial, cod_tienda) VALUES (1, 4300001, 'Ana Gil', 'T1'), (2, 4300002, 'Luis Sanz', 'T2');" &
                "INSERT INTO facturas (COD_FACTURA, serie, num_factura, fecha, cta_cliente, cod_formas_pago, Total, SN, estado_pago, cod_tienda) VALUES " &
                "(1, 'A', 101, '2024-03-10', 4300001, 1, 100, 'S', 1, 'T1'), (2, 'A', 102, '2024-03-15 17:45:00', 4300002, 2, 150.5, 'S', 1, 'T2'), " &
                "(3, 'A', 103, '2024-03-20', 4300001, 1, 80, 'S', 1, 'T1');" &
                "INSERT INTO verifactu_factura_sif (verifactu_cod_factura, verifactu_cod_estado_reg) VALUES (3, 1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' filtrarTienda and codTienda are shared by the whole program. Resetting them here keeps
        ' later tests unfiltered, and the tests run one at a time.
        filtrarTienda = False
        codTienda = ""
        a.Dispose()
    End Sub

    ' Chooses the dates in the dialog and returns the invoice numbers listed.
    Private Function Historial(ByVal desde As Date, ByVal hasta As Date) As List(Of String)
        Dim f = a.Abrir()
        Ayudantes.AlAbrirse(Of frmFechas)(Sub(d)
                                              d.desde.Value = desde
                                              d.hasta.Value = hasta
                                              d.cmdAceptar.PerformClick()
                                          End Sub)
        ' The dates are set and accepted before the click opens frmFechas. The list is read after
        ' the dialog closes.
        Ayudantes.Llamar(f, "CmdHistoritoDeudasPagadas_Click", f.CmdHistoritoDeudasPagadas, EventArgs.Empty)
        Return Ayudantes.Visibles(f.grid_Deudas, "Nro_Factura")
    End Function

    <Fact>
    Public Sub Lista_las_facturas_pagadas_entre_las_fechas_la_mas_reciente_primero()
        ' The range 3/12 to 3/20 leaves out 101, dated 3/10. It keeps 103 on the last day and puts
        ' it before the older 102.
        Assert.Equal({"103", "102"}, Historial(#3/12/2024#, #3/20/2024#))
        Dim filas = a.Pantalla.grid_Deudas.Rows.Cast(Of DataGridViewRow)
        ' 103 has verifactu state 1, which shows as "Correcto". 102 has no verifactu record, which
        ' shows as "No Enviada".
        Assert.Equal({"Correcto", "No Enviada"}, filas.Select(Function(r) CStr(r.Cells("EstadoVerifactu").Value)))
        Assert.Equal({80.0, 150.5}, filas.Select(Function(r) CDbl(r.Cells("Importe_Neto").Value)))
    End Sub

    <Fact>
    Public Sub Las_dos_fechas_entran_con_el_dia_entero()
        ' 102 is dated 17:45 on 3/15, so it is listed only if the end date covers the whole day
        ' and not just its midnight.
        Assert.Equal({"102"}, Historial(#3/15/2024#, #3/15/2024#))
    End Sub

    <Fact>
    Public Sub Con_el_filtro_de_tienda_deja_fuera_las_de_otra_tienda()
        filtrarTienda = True
        codTienda = "T1"
        ' 101 is also from shop T1, but it falls outside the dates. That leaves only 103.
        Assert.Equal({"103"}, Historial(#3/12/2024#, #3/20/2024#))
    End Sub

    <Fact>
    Public Sub Cancelar_deja_la_lista_como_estaba()
        a.Deuda(10, 5, "Eva", 120, 20)
        Dim f = a.Abrir()
        ' Closing frmFechas without accepting must keep the debts that were listed when the screen
        ' opened.
        Ayudantes.AlAbrirse(Of frmFechas)(Sub(d) d.Close())
        Ayudantes.Llamar(f, "CmdHistoritoDeudasPagadas_Click", f.CmdHistoritoDeudasPagadas, EventArgs.Empty)
        Assert.Equal({"Eva Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
    End Sub
End Class
