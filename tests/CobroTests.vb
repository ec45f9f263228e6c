' Collecting a payment through frmCobro.
Public Class CobroTests
    Implements IDisposable
    ''' <summary>
    ''' Ayudantes makes a new temporary database for each test. Dispose closes the screen and
    ''' deletes that database, so no test sees another test's payments.
    ''' </summary>
    Private ReadOnly a As New Ayudantes()
    Private f As frmClientesConDeuda

    Public Sub New()
        ' Debt 10 for customer 1, shown as "Ana Gil", is 100 with nothing paid. Debt 11 for Luis
        ' is 70, also unpaid. Caja starts empty because Deuda writes a Caja row only when
        ' something is paid.
        a.Deuda(10, 1, "Ana", 100, 0)
        a.Deuda(11, 2, "Luis", 70, 0)
        ' The debts are stored before the screen opens, so both are in grid_Deudas when it loads.
        f = a.Abrir()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
    End Sub

    ' Selects Ana's debt and collects through the dialog; the action fills and closes it.
    Private Sub Cobrar(ByVal accion As Action(Of frmCobro))
        a.Elegir("Ana Gil")
        ' The timer is started before the click so that it is already waiting when the click opens
        ' frmCobro. The click returns only after the action has answered the dialog.
        Ayudantes.AlAbrirse(Of frmCobro)(accion)
        Ayudantes.Llamar(f, "cmdCobro_Click", f.cmdCobro, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Cobrar_guarda_el_pago_y_la_deuda_sale_al_pagarse_entera()
        Cobrar(Sub(d)
                   d.txtImporte.Text = "40"
                   d.cmdAceptar.PerformClick()
               End Sub)
        Assert.Equal({"Ana Gil", "Luis Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente").OrderBy(Function(n) n))
        ' After a payment the screen drops the chosen customer, so each further collection must
        ' choose Ana again. Cobrar does this through Elegir.
        Assert.Equal("", f.lblNomCliente.Text)
        Dim pagado, pendiente As Double
        Cobrar(Sub(d)
                   ' These values are read while the second dialog is open. They show the state
                   ' after the first payment: the 40 paid, and 100 - 40 = 60 still pending.
                   pagado = CDbl(f.gridPagos.Rows(0).Cells("importePagado").Value)
                   pendiente = CDbl(f.txtPendientePago.Text)
                   d.txtImporte.Text = "60"
                   d.cmdAceptar.PerformClick()
               End Sub)
        Assert.Equal({40.0, 60.0}, {pagado, pendiente})
        Assert.Equal({"Luis Gil"}, Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
        ' Debt 10 was paid in two payments, 40 and 60. Together they make the 100 in Caja.
        Assert.Equal(100.0, CDbl(a.Valor("SELECT SUM(Importe) FROM Caja WHERE Codigo_Cta_Cont = 10")))
    End Sub

    <Fact>
    Public Sub Cancelar_o_un_importe_vacio_no_guardan_nada()
        Dim seguiaAbierto As Boolean
        Cobrar(Sub(d)
                   d.cmdAceptar.PerformClick()
                   ' Accepting with an empty amount leaves the dialog open with no result. Setting
                   ' DialogResult to Cancel then closes it, as the helper requires the action to
                   ' do.
                   seguiaAbierto = d.Visible AndAlso d.DialogResult = DialogResult.None
                   d.DialogResult = DialogResult.Cancel
               End Sub)
        Assert.True(seguiaAbierto)
        Assert.Equal(0L, a.Valor("SELECT COUNT(*) FROM Caja"))
        Assert.Equal("Ana Gil", f.lblNomCliente.Text)
    End Sub
End Class
