' The payment dialog: takes the amount and the payment method of a debt's payment and stores it
' in Caja; the debt's paid total follows.
Public Class frmCobro
    Inherits Form

    ''' <summary>
    ''' Key of the debt being paid: stored as Codigo_Cta_Cont of the new Caja row, and the key that
    ''' ActualizarPagado recomputes.
    ''' </summary>
    Private ReadOnly factura As Long
    ''' <summary>
    ''' Stored as Id_Pago of the Caja row.
    ''' </summary>
    Private ReadOnly motivo As Long
    Friend ReadOnly txtImporte As New TextBox With {.Bounds = New Rectangle(10, 60, 150, 25)}
    Friend ReadOnly cboFormaPago As New ComboBox With {.Bounds = New Rectangle(170, 60, 150, 25), .DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "descripcion", .ValueMember = "cod_formas_pago"}
    Friend ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .Bounds = New Rectangle(10, 100, 100, 30)}

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size, ByVal cliente As Long, ByVal nombre As String, ByVal factura As Long, ByVal motivo As Long, ByVal pendiente As Double)
        Me.factura = factura
        Me.motivo = motivo
        Me.Text = "Cobro"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = punto
        Me.Size = tamaño
        Dim lblCliente As New Label With {.Text = nombre & "   Pendiente: " & FormatNumber(pendiente, ct_dosDecimales), .Bounds = New Rectangle(10, 15, 400, 30)}
        Dim cmdCancelar As New Button With {.Text = "Cancelar", .Bounds = New Rectangle(120, 100, 100, 30), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblCliente, txtImporte, cboFormaPago, cmdAceptar, cmdCancelar})
        Me.CancelButton = cmdCancelar
        ' Bound to the payment methods ordered by code. Through ValueMember, SelectedValue gives
        ' the chosen row's cod_formas_pago, which Cobrar stores.
        cboFormaPago.DataSource = oData.ConsultaBD_DataTable("SELECT cod_formas_pago, descripcion FROM formas_pago ORDER BY cod_formas_pago")
        ' Each key typed is replaced by what textoNumerico returns for it, given the box and
        ' ct_dosDecimales.
        AddHandler txtImporte.KeyPress, Sub(sender, e) e.KeyChar = New Utilidades.Comprobaciones().textoNumerico(e.KeyChar, sender, ct_dosDecimales)
        ' Only the button's click runs Cobrar; no AcceptButton is set, so Enter does not.
        AddHandler cmdAceptar.Click, AddressOf Cobrar
    End Sub

    ' An empty amount is not taken.
    Private Sub Cobrar(ByVal sender As Object, ByVal e As EventArgs)
        If txtImporte.Text.Length = 0 Then Return
        ' Values bind in order to the six ? marks. The date is today's, as yyyy-MM-dd text, and
        ' the employee is IdUsuario.
        oData.Ejecutar("INSERT INTO Caja (Codigo_Cta_Cont, Id_Pago, Fecha, Importe, Cod_Empleado, cod_formas_pago) VALUES (?, ?, ?, ?, ?, ?)",
                       factura, motivo, Format(Today, "yyyy-MM-dd"), CDbl(txtImporte.Text), IdUsuario, cboFormaPago.SelectedValue)
        ' Runs after the INSERT, so the recomputed sum already includes this payment.
        ActualizarPagado(factura)
        Me.DialogResult = DialogResult.OK
    End Sub

    ' The debt's paid total (Deudas.Pagado, Deuda_Pagos.Abono) is the sum of its payments in Caja.
    Friend Shared Sub ActualizarPagado(ByVal deuda As Long)
        ' COALESCE gives 0 when the debt has no Caja rows. With payments of 30 and 20, Pagado
        ' becomes 50.
        oData.Ejecutar("UPDATE Deudas SET Pagado = (SELECT COALESCE(SUM(Importe), 0) FROM Caja WHERE Caja.Codigo_Cta_Cont = Deudas.Codigo_Cta_Cont) WHERE Codigo_Cta_Cont = ?", deuda)
        ' Must follow the first UPDATE, since it copies the Pagado that was just recomputed.
        oData.Ejecutar("UPDATE Deuda_Pagos SET Abono = (SELECT Pagado FROM Deudas WHERE Codigo_Cta_Cont = Deuda_Pagos.Id_CtaCteCab) WHERE Id_CtaCteCab = ?", deuda)
    End Sub
End Class
