' Shows a payment of the debt and stores its changed amount, date or payment method.
Public Class frmModificarDetallePago
    Inherits Form

    Friend ReadOnly dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Bounds = New Rectangle(130, 10, 150, 25)}
    Friend ReadOnly txtImporte As New TextBox With {.Bounds = New Rectangle(130, 45, 150, 25)}
    Friend ReadOnly cboForma As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "descripcion", .ValueMember = "cod_formas_pago", .Bounds = New Rectangle(130, 80, 150, 25)}
    Friend ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .Bounds = New Rectangle(120, 120, 80, 30)}
    ''' <summary>
    ''' Key of the Caja row being edited, taken from the grid row's SECUENCIA cell.
    ''' </summary>
    Private ReadOnly secuencia As Long
    ''' <summary>
    ''' Payment-method text from the grid row, used at Load to preselect the combo.
    ''' </summary>
    Private ReadOnly forma As String

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size, ByVal fila As DataGridViewRow)
        Me.Text = "Modificar pago"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = punto
        ' The requested size is raised to at least 310×200 so the fields and buttons fit; for
        ' example, 250×400 becomes 310×400.
        Me.Size = New Size(Math.Max(tamaño.Width, 310), Math.Max(tamaño.Height, 200))
        ' The row must hold SECUENCIA, formaPago, CFecha and importePagado cells.
        secuencia = CLng(fila.Cells("SECUENCIA").Value)
        forma = CStr(fila.Cells("formaPago").Value)
        dtpFecha.Value = CDate(fila.Cells(CFecha).Value)
        txtImporte.Text = CStr(fila.Cells("importePagado").Value)
        cboForma.DataSource = oData.ConsultaBD_DataTable("SELECT cod_formas_pago, descripcion FROM formas_pago")
        Dim cmdCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(210, 120, 80, 30)}
        Me.Controls.AddRange(New Control() {New Label With {.Text = "Fecha", .Bounds = New Rectangle(10, 13, 110, 20)}, dtpFecha,
                                            New Label With {.Text = "Importe", .Bounds = New Rectangle(10, 48, 110, 20)}, txtImporte,
                                            New Label With {.Text = "Forma de pago", .Bounds = New Rectangle(10, 83, 110, 20)}, cboForma, cmdAceptar, cmdCancelar})
        Me.CancelButton = cmdCancelar
        ' FindStringExact compares the display text without regard to case. If forma matches no
        ' description, it gives -1 and the combo is left with no selection.
        AddHandler Me.Load, Sub() cboForma.SelectedIndex = cboForma.FindStringExact(forma)
        AddHandler cmdAceptar.Click, AddressOf Aceptar
    End Sub

    ' Stores the payment in Caja, then the debt's paid total in Deudas and Deuda_Pagos.
    Private Sub Aceptar(ByVal sender As Object, ByVal e As EventArgs)
        ' Text that is not a number leaves the dialog open with nothing stored.
        If Not IsNumeric(txtImporte.Text) Then Return
        ' The date goes in as yyyy-MM-dd text, the same form frmCobro uses.
        oData.Ejecutar("UPDATE Caja SET Importe = ?, Fecha = ?, cod_formas_pago = ? WHERE Secuencia = ?",
                       CDbl(txtImporte.Text), dtpFecha.Value.ToString("yyyy-MM-dd"), cboForma.SelectedValue, secuencia)
        ' The debt key is read back from the edited Caja row, then the shared method recomputes
        ' that debt's totals. Rows(0) needs that row to exist.
        frmCobro.ActualizarPagado(oData.ConsultaBD_DataTable("SELECT Codigo_Cta_Cont FROM Caja WHERE Secuencia = ?", secuencia).Rows(0)(0))
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
