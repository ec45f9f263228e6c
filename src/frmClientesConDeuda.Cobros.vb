' Handles the charging side of the customers-with-debt screen. Choosing a debt row stores the
' customer, invoice and payment number in form fields, fills the amount-edit panel and loads the
' motives of every listed debt into grid_Motivos. The payments panel asks TieneDeuda for the
' customer's pending balance and loads the invoice's payments into gridPagos, keeping that balance
' in pendiente_cobro_cliente. cmdCobro_Click passes these stored values to frmCobro, so a row must
' be selected and the payments panel loaded before charging. On OK the selection is cleared and
' the debt list reloaded.
Imports Utilidades
Imports Utilidades.Validaciones
Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ' Introducido en el Formulario de Cobro
    Dim factura_cobro_motivo As Long
    Dim factura_cobro_num As Long
    Dim cliente_cobro_cod As Long
    Dim pendiente_cobro_cliente As Double
    ''' <summary>
    ''' When True, the next "see all" click reloads the debts once and resets the flag to False.
    ''' </summary>
    Dim dobleclick_cobro_ok As Boolean
    '  Fin  Introducido en el Formulario de Cobro

    ' Carga pagos del Cliente
    Private Sub cargarPagosRGVfacturaCliente()
        '' Carga datos del Motivo
        Dim txSql As String
        Dim cadena_codFacturas As String
        ' Calcula codigo de Motivo
        cadena_codFacturas = ""
        ' Every row's invoice number is appended with a trailing comma, so rows 12 and 15 give
        ' "12,15,". When gb_pasar_bd_nueva equals ct_si, each invoice is first passed to
        ' PasarABDNueva.
        For Each fila As DataGridViewRow In grid_Deudas.Rows
            If gb_pasar_bd_nueva = ct_si Then
                Call PasarABDNueva(fila.Cells(ct_titulo_num_factura).Value, True)
            End If
            cadena_codFacturas = cadena_codFacturas & fila.Cells(ct_titulo_num_factura).Value & ","
        Next

        ' The list keeps its trailing comma, which ct_txSql_end closes.
        txSql = ct_txSql_cobros_motivo + cadena_codFacturas + ct_txSql_end
        Dim tabla = conexBD.ConsultaBD_DataTable(txSql)
        tabla.TableName = "Tabla_Cobros"
        grid_Motivos.DataSource = tabla
    End Sub
    ' Keeps the selected debt for the payment, change and ticket steps, and loads the motives of
    ' the listed debts.
    Private Sub Cargar_Motivos_de_deudas(ByVal fila As DataGridViewRow)
        cliente_cobro_cod = fila.Cells("Id_Cliente").Value
        lngCodigoCliente = cliente_cobro_cod
        factura_cobro_num = fila.Cells(ct_titulo_num_factura).Value
        lngCuentaContCliente = factura_cobro_num
        factura_cobro_motivo = fila.Cells("Num_Pago").Value
        strNombreClienteConDeuda = fila.Cells(ct_titulo_nombre).Value
        strSerieCuentaCliente = "0"
        ' The edit panel is filled from the same row before the motives grid is refreshed.
        CargarDatosModificarImporte(fila)
        cargarPagosRGVfacturaCliente()
    End Sub

    ' This screen has no sellers' list of its own: the payments and motives queries bring the
    ' employees' names, and frmEmpleados lists them when one must be chosen.
    Private Sub cargar_vendedores()
    End Sub

    ' The payments panel of the selected debt and what the customer still owes.
    Private Sub verDeuda_Pagada_items_Conmenu()
        cargarPagosRGVCliente()
        ' This must run after cargarPagosRGVCliente, which writes this text box. Parsing the
        ' formatted text leaves the stored balance rounded to two decimals.
        pendiente_cobro_cliente = CDbl(txtPendientePago.Text)
        dblPendientePago = pendiente_cobro_cliente
    End Sub

    ' Carga pagos del Cliente
    Private Sub cargarPagosRGVCliente()
        '' Carga datos del Motivo
        Dim txSql As String

        Dim TotalPendiente As Double
        TotalPendiente = 0
        ' TieneDeuda returns the pending balance (total minus paid) through ByRef, which is why
        ' TotalPendiente starts at 0.
        TieneDeuda(cliente_cobro_cod, TotalPendiente)
        txtPendientePago.Text = FormatNumber(TotalPendiente, ct_dosDecimales)

        ' The invoice number closes the base query. When _actualizarTodos is set and the filter is
        ' ct_pagados, the filter value is inserted in three places of a four-part closing clause.
        txSql = ct_txSql_cobros_cliente & factura_cobro_num
        If _actualizarTodos And gb_filtrar_cob_motivo = ct_pagados Then
            txSql = txSql + ct_txSql_cobros_cliente_end_parte1 + gb_filtrar_cob_motivo + ct_txSql_cobros_cliente_end_parte2 + gb_filtrar_cob_motivo + ct_txSql_cobros_cliente_end_parte3 + gb_filtrar_cob_motivo + ct_txSql_cobros_cliente_end_parte4
        End If

        Dim tabla = conexBD.ConsultaBD_DataTable(txSql)
        tabla.TableName = "Tabla_Cobros_2"
        gridPagos.DataSource = tabla
    End Sub
    ' Devuelve el valor si tiene deuda.
    Public Function TieneDeuda(codcliente As Long, ByRef valorDeuda As Double) As Boolean
        Dim siyalodebe As Boolean = False
        ' The first query gives the customer's total amount, and a NULL total counts as 0. The
        ' paid amount is queried and subtracted only when that total is positive. If no row comes
        ' back, valorDeuda keeps whatever the caller passed in.
        Dim myLector = conexBD.ConsultaBD_DataTableReader(ct_txSql_total_cobros_cod_cliente + CStr(codcliente) + ct_txSql_total_cobros_cod_cliente_end)
        If myLector.Read Then
            valorDeuda = IIf(IsDBNull(myLector(ct_titulo_importe)), 0, myLector(ct_titulo_importe))
        End If
        If valorDeuda > 0 Then
            myLector = conexBD.ConsultaBD_DataTableReader(ct_txSql_total_cobros_cod_cliente_2_v1 _
                                                             + CStr(codcliente) + ct_txSql_total_cobros_cod_cliente_2_end_v1)
            If myLector.Read Then
                Dim pagado As Double = IIf(IsDBNull(myLector(ct_titulo_importe)), 0, myLector(ct_titulo_importe))
                valorDeuda = valorDeuda - pagado
            End If
        End If
        ' A balance of half a cent or less counts as no debt. Total 100.00 minus paid 99.996
        ' leaves 0.004, which returns False while valorDeuda still holds 0.004.
        If valorDeuda > 0.005 Then siyalodebe = True
        Return siyalodebe
    End Function
    Private Sub ct_buscar_n_TextChanged(sender As Object, e As EventArgs) Handles ct_buscar_n.TextChanged
        ' Each keystroke refilters grid_Deudas on the surname-and-name column.
        Filtrar_DataGridView(ct_buscar_n.Text, ct_titulo_apellidos_y_nombre, grid_Deudas)
    End Sub

    Private Sub cmdVerTodos_Click(sender As Object, e As EventArgs) Handles cmdVerTodos.Click
        ' The flag is cleared before the reload, so later clicks only reset the filter.
        If dobleclick_cobro_ok Then
            dobleclick_cobro_ok = False
            CargarDeudas()
        End If
        Filtrar_DataGridView("", ct_titulo_apellidos_y_nombre, grid_Deudas)
    End Sub

    Private Sub cmdCobro_Click(sender As Object, e As EventArgs) Handles cmdCobro.Click
        Dim punto As Point
        ' These offsets place frmCobro over frMotivos in screen coordinates. With Left 100,
        ' frHijo.Left 10 and frMotivos.Left 20, X is 135, and a form width of 800 gives a width of
        ' 655.
        punto.X = Me.Left + frHijo.Left + frMotivos.Left + 5
        punto.Y = Me.Top + frHijo.Top + frMotivos.Top + 28


        Dim Tamaño As Size
        Tamaño.Width = Me.Width - punto.X - 10
        Tamaño.Height = Me.Height - punto.Y - 33

        Dim extraCobro As New frmCobro(punto, Tamaño, cliente_cobro_cod, lblNomCliente.Text, factura_cobro_num, factura_cobro_motivo, pendiente_cobro_cliente)

        Dim Resp As DialogResult
        Resp = extraCobro.ShowDialog
        ' Resp keeps the result, so the dialog can be disposed before that result is acted on.
        extraCobro.Dispose()
        If System.Windows.Forms.DialogResult.OK = Resp Then
            ' The selection is cleared and its panels hidden, so another charge needs a new row
            ' selection.
            lblNomCliente.Text = ""
            cliente_cobro_cod = 0
            factura_cobro_num = 0
            frMotivos.Visible = False
            frPagos.Visible = False
            cmdModificarDeuda.Visible = False
            cmdEliminarDeuda.Visible = False
            cmdVerTodos_Click(sender, EventArgs.Empty)
            CargarDeudas()
        End If


    End Sub
    Private Sub cmdModificarDeuda_Click(sender As Object, e As EventArgs) Handles cmdModificarDeuda.Click
        ' The panel is shared with the delete option. It opens over frDeudas showing the modify
        ' text and hiding the delete text.
        frModificarImporte.Location = frDeudas.Location
        frModificarImporte.Visible = True
        lblInfoModificar.Visible = True
        frNuevoImporte.Visible = True
        lblInfoEliminar.Visible = False
        txtImporteNuevo.Focus()
    End Sub

    Private Sub cmdCancelarImporte_Click(sender As Object, e As EventArgs) Handles cmdCancelarImporte.Click
        frModificarImporte.Visible = False
    End Sub
    Private Sub CargarDatosModificarImporte(fila As DataGridViewRow)
        txtFactura.Text = fila.Cells(ct_titulo_num_factura).Value
        txtFecha.Text = fila.Cells(ct_titulo_fecha).Value
        txtImporte.Text = FormatNumber(fila.Cells(ct_titulo_importe).Value, ct_dosDecimales)
        ' A NULL paid cell shows as 0.00.
        txtPagado.Text = FormatNumber(IIf(IsDBNull(fila.Cells(ct_titulo_pagado_cobro).Value), 0, fila.Cells(ct_titulo_pagado_cobro).Value), ct_dosDecimales)
        ' The proposed new amount is what remains unpaid. 120.00 minus 45.50 gives 74.5, which is
        ' left unformatted.
        txtImporteNuevo.Text = CDbl(txtImporte.Text) - CDbl(txtPagado.Text)
        lblNomClienteMod.Text = fila.Cells(ct_titulo_nombre).Value
    End Sub

    Private Sub txtImporteNuevo_GotFocus(sender As Object, e As EventArgs) Handles txtImporteNuevo.GotFocus
        ' Selecting all lets typing replace the proposed amount. LostFocus restores the normal
        ' colour.
        txtImporteNuevo.BackColor = color.ObtenerColor_Foco
        txtImporteNuevo.SelectAll()
    End Sub

    Private Sub txtImporteNuevo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporteNuevo.KeyPress
        Dim extra As New utilidades.Comprobaciones
        ' Each key goes through textoNumerico with the two-decimal setting, and the character it
        ' returns replaces the one typed.
        e.KeyChar = extra.textoNumerico(e.KeyChar, sender, ct_dosDecimales)
    End Sub

    Private Sub txtImporteNuevo_LostFocus(sender As Object, e As EventArgs) Handles txtImporteNuevo.LostFocus
        txtImporteNuevo.BackColor = color.ObtenercolorTextBox
    End Sub

End Class
