' Searching, selecting a debt, showing all again, messaging the customer.
Public Class SeleccionTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()
    Private f As frmClientesConDeuda

    Public Sub New()
        a.Deuda(10, 1, "Ana", 100, 40)
        ' A second instalment for account 10 puts Ana in two grid rows; Lucia owes nothing and is
        ' not listed, so the grid has three rows.
        a.Datos("INSERT INTO Deuda_Pagos (Id_Pago, Id_CtaCteCab, Fecha_Vencimiento, Abono) VALUES (20, 10, '2024-05-01', 40)")
        a.Deuda(11, 2, "Luis", 70, 0)
        a.Deuda(12, 3, "Lucia", 0, 0)
        f = a.Abrir()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
    End Sub

    <Fact>
    Public Sub Buscar_por_nombre_deja_las_filas_que_coinciden_y_vacio_todas()
        f.ct_buscar_n.Text = "lu"
        ' Matching ignores case: "lu" keeps Luis, and Lucia cannot match because she is not
        ' listed.
        Assert.Equal({"Luis Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
        f.ct_buscar_n.Text = ""
        ' The names are sorted because the grid's row order is not part of what is checked.
        Assert.Equal({"Ana Gil", "Ana Gil", "Luis Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente").OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub Elegir_una_deuda_muestra_el_cliente_sus_pagos_y_lo_pendiente()
        a.Elegir("Ana Gil")
        ' Selecting filters the grid to her two rows and fills the name, her single payment of 40
        ' and the pending 100 - 40 = 60.
        Assert.Equal({"Ana Gil", "Ana Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
        Assert.Equal("Ana Gil", f.lblNomCliente.Text)
        Assert.Equal(1, f.gridPagos.Rows.Count)
        Assert.Equal(40.0, CDbl(f.gridPagos.Rows(0).Cells("importePagado").Value))
        Assert.Equal(60.0, CDbl(f.txtPendientePago.Text))
    End Sub

    <Fact>
    Public Sub Ver_deudas_vuelve_a_mostrar_todas()
        a.Elegir("Luis Gil")
        Ayudantes.Llamar(f, "cmdVerTodos_Click", f.cmdVerTodos, EventArgs.Empty)
        Assert.Equal(3, Ayudantes.Visibles(f.grid_Deudas, "Cliente").Count)
    End Sub

    <Fact>
    Public Sub Enviar_abre_el_mensaje_con_el_saldo_y_no_elige_la_deuda()
        Dim mensaje As String = Nothing, destinatario As Long
        Ayudantes.AlAbrirse(Of EnvioMensajes.frmMensaje)(Sub(d)
                                                             mensaje = d.Mensaje
                                                             destinatario = d.Destinatario
                                                             d.Close()
                                                         End Sub)
        a.Elegir("Luis Gil", "Enviar")
        ' The Enviar column opens a message with the name and balance for customer code 2, and
        ' leaves the selection and grid untouched.
        Assert.Equal("Luis Gil Saldo: 70", mensaje)
        Assert.Equal(2L, destinatario)
        Assert.Equal("", f.lblNomCliente.Text)
        Assert.Equal(3, Ayudantes.Visibles(f.grid_Deudas, "Cliente").Count)
        ' A debt paid in part: the balance is what is still owed.
        Ayudantes.AlAbrirse(Of EnvioMensajes.frmMensaje)(Sub(d)
                                                             mensaje = d.Mensaje
                                                             d.Close()
                                                         End Sub)
        a.Elegir("Ana Gil", "Enviar")
        Assert.Equal("Ana Gil Saldo: 60", mensaje)
    End Sub

    <Fact>
    Public Sub Lo_pendiente_resta_los_pagos_con_margen_de_redondeo()
        Dim pendiente As Double
        ' TieneDeuda takes a customer code and returns the pending amount through its ByRef
        ' argument: customer 1 owes 60 and customer 3 nothing.
        Assert.True(f.TieneDeuda(1, pendiente))
        Assert.Equal(60.0, pendiente)
        pendiente = 0
        Assert.False(f.TieneDeuda(3, pendiente))
        a.Datos("INSERT INTO Caja (Codigo_Cta_Cont, Fecha, Importe) VALUES (11, '2024-03-06', 69.996)")
        pendiente = 0
        ' 70 - 69.996 leaves 0.004, which is still returned, but a remainder this small makes
        ' TieneDeuda report no debt.
        Assert.False(f.TieneDeuda(2, pendiente))
        Assert.Equal(0.004, pendiente, 6)
    End Sub
End Class
