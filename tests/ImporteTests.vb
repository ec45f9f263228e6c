' Changing what is owed and deleting the debt, with the employee responsible.
Public Class ImporteTests
    Implements IDisposable
    ''' <summary>
    ''' The Ayudantes helper owns the test database and the open screen, and Dispose passes on to
    ''' it, so each test starts again from the three records set up in the constructor.
    ''' </summary>
    Private ReadOnly a As New Ayudantes()
    Private f As frmClientesConDeuda

    Public Sub New()
        ' Debt of account 10 for customer 1, shown as "Ana Gil", with importe 100 and 40 paid; the
        ' first test reads back 60 = 100 - 40 as pending.
        a.Deuda(10, 1, "Ana", 100, 40)
        a.Deuda(11, 2, "Luis", 70, 0)
        ' Employee 3 is the only employee inserted, so index 0 of the employee list is Marta and
        ' every incidence counted below carries her code.
        a.Datos("INSERT INTO Empleados (Cod_Empleado, Nombre) VALUES (3, 'Marta')")
        f = a.Abrir()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
    End Sub

    ' Accepts the change; the employee dialog is answered with Marta, or cancelled.
    Private Sub Aceptar(Optional ByVal empleado As Boolean = True)
        ' The handler is registered before the click because the employee dialog opens inside
        ' NuevoImporteMotivo; closing it without accepting acts as a cancel.
        Ayudantes.AlAbrirse(Of frmEmpleados)(Sub(d)
                                                 If empleado Then d.lista.SelectedIndex = 0 : d.cmdAceptar.PerformClick() Else d.Close()
                                             End Sub)
        Ayudantes.Llamar(f, "NuevoImporteMotivo", f.cmdAceptarImporte, EventArgs.Empty)
    End Sub

    Private Function Incidencias() As Long
        Return a.Valor("SELECT COUNT(*) FROM Incidencias WHERE Cod_Empleado = 3")
    End Function

    <Fact>
    Public Sub Modificar_fija_lo_que_se_debe_con_el_empleado()
        a.Elegir("Ana Gil")
        Ayudantes.Llamar(f, "cmdModificarDeuda_Click", f.cmdModificarDeuda, EventArgs.Empty)
        ' Opening the edit fills the invoice, the amount, the paid part and, as the proposed new
        ' amount, the pending 60.
        Assert.Equal({"10", "100.00", "40.00", "60"}, {f.txtFactura.Text, f.txtImporte.Text, f.txtPagado.Text, f.txtImporteNuevo.Text})
        f.txtImporteNuevo.Text = "80"
        Aceptar()
        ' The new 80 becomes what is pending, and the stored Importe is 80 + 40 already paid =
        ' 120.
        Assert.Equal(80.0, CDbl(f.txtPendientePago.Text))
        Assert.Equal(120.0, CDbl(a.Valor("SELECT Importe FROM Deudas WHERE Codigo_Cta_Cont = 10")))
        Assert.False(f.frModificarImporte.Visible)
    End Sub

    <Fact>
    Public Sub Un_importe_menor_se_pregunta_y_registra_el_pago_en_incidencias()
        a.Elegir("Ana Gil")
        Ayudantes.Llamar(f, "cmdModificarDeuda_Click", f.cmdModificarDeuda, EventArgs.Empty)
        f.txtImporteNuevo.Text = "25"
        Dim pregunta As String = Nothing
        Ayudantes.AlAbrirse(Of Form)(Sub(d)
                                         ' This handler sees every form that opens, so it leaves
                                         ' the employee dialog to the handler Aceptar registers
                                         ' and answers any other form with its OK button.
                                         If TypeOf d Is frmEmpleados Then Return
                                         pregunta = d.Text
                                         d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                     End Sub)
        Aceptar()
        Assert.Equal("Modificar deuda", pregunta)
        Assert.Equal(1L, Incidencias())
        Assert.Equal(1L, a.Valor("SELECT COUNT(*) FROM Incidencias WHERE Tabla = 'Incidencias' AND Texto LIKE '%Empleado: 3.%'"))
        ' Lowering the pending amount from 60 to 25 is recorded as a payment of 35 in an incidence
        ' for table Caja, alongside one for Incidencias naming employee 3.
        Assert.Equal("Importe pagado: 35", a.Valor("SELECT Detalle FROM Incidencias WHERE Tabla = 'Caja'"))
    End Sub

    <Fact>
    Public Sub Sin_empleado_o_sin_importe_no_cambia_nada()
        a.Elegir("Ana Gil")
        Ayudantes.Llamar(f, "cmdModificarDeuda_Click", f.cmdModificarDeuda, EventArgs.Empty)
        f.txtImporteNuevo.Text = "80"
        ' A cancelled employee dialog must abort the change, and so must an empty amount; neither
        ' alters Importe or adds an incidence.
        Aceptar(empleado:=False)
        f.txtImporteNuevo.Text = ""
        Ayudantes.Llamar(f, "NuevoImporteMotivo", f.cmdAceptarImporte, EventArgs.Empty)
        Assert.Equal(100.0, CDbl(a.Valor("SELECT Importe FROM Deudas WHERE Codigo_Cta_Cont = 10")))
        Assert.Equal(0L, a.Valor("SELECT COUNT(*) FROM Incidencias"))
    End Sub

    <Fact>
    Public Sub Eliminar_borra_la_deuda_y_registra_las_incidencias()
        a.Elegir("Luis Gil")
        Ayudantes.Llamar(f, "QueHacerEliminarImporte", f.cmdEliminarDeuda, EventArgs.Empty)
        Aceptar()
        Assert.Equal(0L, a.Valor("SELECT COUNT(*) FROM Deudas WHERE Codigo_Cta_Cont = 11"))
        ' Deleting also asks for the employee, and two incidences are signed by Marta.
        Assert.Equal(2L, Incidencias())
        Assert.DoesNotContain("Luis Gil", Ayudantes.Visibles(f.grid_Deudas, "Cliente"))
    End Sub

    <Fact>
    Public Sub Solo_entran_cifras_un_separador_y_dos_decimales()
        Dim caja As New TextBox With {.Text = "12"}
        ' textoNumerico returns the key to accept it and ChrW(0) to refuse it, with
        ' ct_dosDecimales allowing two decimals.
        Dim comprobar = Function(tecla As Char) New Utilidades.Comprobaciones().textoNumerico(tecla, caja, ct_dosDecimales)
        caja.SelectionStart = 2
        Assert.Equal({"5"c, ChrW(0), ControlChars.Back}, {comprobar("5"c), comprobar("a"c), comprobar(ControlChars.Back)})
        Dim separador = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        ' A typed point comes back as the current culture's decimal separator.
        Assert.Equal(separador, comprobar("."c))
        caja.Text = "12" & separador & "34"
        caja.SelectionStart = 5
        ' With two decimals already present and the caret at the end, a third decimal and a second
        ' separator are both refused.
        Assert.Equal({ChrW(0), ChrW(0)}, {comprobar("5"c), comprobar(","c)})
        caja.SelectionStart = 0
        ' With the caret at the start the digit goes into the integer part, so the decimal limit
        ' does not refuse it.
        Assert.Equal("7"c, comprobar("7"c))
    End Sub

    <Fact>
    Public Sub La_caja_del_importe_solo_acepta_cifras()
        Dim tecla As New KeyPressEventArgs("x"c)
        Ayudantes.Llamar(f, "txtImporteNuevo_KeyPress", f.txtImporteNuevo, tecla)
        ' The handler clears KeyChar for a letter, which keeps the key out of the box.
        Assert.Equal(ChrW(0), tecla.KeyChar)
    End Sub
End Class
