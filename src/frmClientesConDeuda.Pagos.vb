Imports Utilidades.Idiomas
Imports Utilidades.Enumeraciones
Imports Utilidades.Ficheros
Imports Utilidades.Sql
Imports Utilidades
Imports Ticket
Imports Avisos

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the Format pattern for the serial cell when the condition for deleting a payment is
    ''' built.
    ''' </summary>
    Private strSerieCuentaCliente As String
    ''' <summary>
    ''' The customer account number. Every Deudas and Caja condition in this file is built as
    ''' "Codigo_Cta_Cont = " followed by this value.
    ''' </summary>
    Private lngCuentaContCliente As Long
    ''' <summary>
    ''' Passed to the ticket printer as the customer code.
    ''' </summary>
    Private lngCodigoCliente As Long
    ''' <summary>
    ''' The pending amount read by AccionImprimirTicket. NuevoImporteMotivo declares a local
    ''' variable with the same name, which leaves this field unchanged.
    ''' </summary>
    Private dblPendientePago As Double
    Private strNombreClienteConDeuda As String
    ''' <summary>
    ''' When True, finishing a change clears the selection through Deshacer. Otherwise the detail
    ''' panel and the filtered list are shown again.
    ''' </summary>
    Private blnDeshacer As Boolean

    ''' <summary>
    ''' Handles the Accept button in two modes chosen by frNuevoImporte.Visible. When it is visible,
    ''' the debt amount is being changed; when it is hidden (set by QueHacerEliminarImporte), the
    ''' debt is being deleted. An empty amount box does nothing. Every path needs an employee chosen
    ''' in frmEmpleados, and cancelling that dialog leaves the panel open with no change made.
    ''' </summary>
    Private Sub NuevoImporteMotivo(sender As Object, e As EventArgs) Handles cmdAceptarImporte.Click
        If txtImporteNuevo.Text.Length > 0 Then
            Dim blnInsert As Boolean = False
            Dim blnRealizarPago As Boolean = False
            Dim dblImportePagado As Double = 0
            If frNuevoImporte.Visible Then
                blnInsert = False
                ' CType throws if either text box does not hold a number in the current culture.
                Dim dblImporteNuevo As Double = CType(txtImporteNuevo.Text, Double)
                Dim dblPendientePago As Double = CType(txtPendientePago.Text, Double)
                ' A new amount below the pending amount is treated as a payment and needs the
                ' user's OK. A new amount equal to or above it goes straight to the Deudas update.
                If dblImporteNuevo < dblPendientePago Then
                    blnInsert = False
                    Dim msgImporte As MsgBoxResult = MsgBox(DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 92), vbOKCancel + vbQuestion, DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 93))
                    If msgImporte = MsgBoxResult.Ok Then
                        blnInsert = True
                        blnRealizarPago = True
                        ' For example, with 100 pending and 60 entered, 40 is recorded as paid.
                        dblImportePagado = dblPendientePago - dblImporteNuevo
                    End If
                Else
                    blnInsert = True
                End If
            Else
                blnInsert = True
            End If
            If blnInsert Then
                ' The employee dialog is placed at the screen position of frModificarImporte: the
                ' form's offset, plus frHijo's, plus the frame's own.
                Dim Punto As Point = New Point(Me.Left + frHijo.Left + frModificarImporte.Left, Me.Top + frHijo.Top + frModificarImporte.Top)
                Dim Tamaño As Size = frModificarImporte.Size
                Dim LSelEmp As New frmEmpleados(Punto, Tamaño)
                If LSelEmp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim DatosEmpleados As Tabla_Empleados = LSelEmp.Valor
                    If frNuevoImporte.Visible Then
                        If blnRealizarPago Then
                            Dim strInsertIncidencia As String = ""
                            ' The incidence text is built from message texts and values, with each
                            ' piece ending in ".". It is passed as text with no parameters.
                            strInsertIncidencia &= DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 94) & lngCuentaContCliente & "."
                            strInsertIncidencia &= CGrabar & System.DateTime.Now.ToShortDateString & "."
                            strInsertIncidencia &= DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 95) & dblImportePagado & "."
                            strInsertIncidencia &= DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 68) & DatosEmpleados.Cod_Empleado & "."
                            strInsertIncidencia &= DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 96)
                            strInsertIncidencia &= DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 97) & strNombreClienteConDeuda & "."

                            conexBD.Insert_BD_Local("Incidencias", strInsertIncidencia, campo_error_BD, FicheroGBDSrvFac, "")

                            CargarDeudas()

                            ' A Caja incidence records the paid amount under the chosen employee.
                            conexBD.GenerarIncidencia("Caja", "Codigo_Cta_Cont = " & lngCuentaContCliente, "", "", DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 87), DatosEmpleados.Cod_Empleado, DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 91) & dblImportePagado)
                        Else
                            ' With no payment involved, Deudas for the account is updated with the
                            ' new amount text and the employee code.
                            conexBD.Update_BD_Local("Deudas", DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 95) & txtImporteNuevo.Text & ".", campo_error_BD, FicheroGBDSrvFac, "Codigo_Cta_Cont = " & lngCuentaContCliente, False, "0", "", "", DatosEmpleados.Cod_Empleado)
                        End If
                    Else
                        ' Delete mode removes the account's Deudas rows, then logs one Deudas
                        ' incidence and one Caja incidence with txtImporte's amount.
                        conexBD.Delete_BD_Local("Deudas", campo_error_BD, FicheroGBDSrvFac, "Codigo_Cta_Cont = " & lngCuentaContCliente)
                        conexBD.GenerarIncidencia("Deudas", "Codigo_Cta_Cont = " & lngCuentaContCliente, "", "", DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 103), DatosEmpleados.Cod_Empleado, "")

                        conexBD.GenerarIncidencia("Caja", "Codigo_Cta_Cont = " & lngCuentaContCliente, "", "", DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 104), DatosEmpleados.Cod_Empleado, DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 111) & txtImporte.Text)
                    End If
                    If Me.blnDeshacer Then
                        Deshacer()
                    Else
                        MostrarPanelDetalle(sender, TextoPanelDetalle)
                        MostrarPanelDetalleHuecoGrid()
                    End If

                    ' The frame is hidden only after an employee has been accepted.
                    frModificarImporte.Visible = False
                End If
            End If
        End If
    End Sub
    ' Leaves the selected debt: the panels close and the whole list shows.
    Private Sub Deshacer()
        lblNomCliente.Text = ""
        frPagos.Visible = False
        cmdModificarDeuda.Visible = False
        cmdEliminarDeuda.Visible = False
        ' The click handler is called directly with cmdVerTodos as sender, so the full list is
        ' reloaded.
        cmdVerTodos_Click(cmdVerTodos, EventArgs.Empty)
    End Sub

    ' The payments panel of the selected customer, read anew, under the given title.
    Private Sub MostrarPanelDetalle(ByVal sender As Object, ByVal texto As String)
        Label1.Text = texto
        ' The payment rows are read again before the panel becomes visible.
        verDeuda_Pagada_items_Conmenu()
        frPagos.Visible = True
    End Sub

    ' The list, read anew, narrowed again to the selected customer beside the panel.
    Private Sub MostrarPanelDetalleHuecoGrid()
        CargarDeudas()
        ' CargarDeudas runs first, so the filter by IdClienteSeleccionado on Id_Cliente applies to
        ' freshly loaded rows.
        Filtrar_DataGridView(CStr(IdClienteSeleccionado), "Id_Cliente", grid_Deudas)
    End Sub

    ' The ticket printer and the ticket's texts, from the configuration.
    Private Sub CargarConfiguracionImpresora()
        ' COALESCE gives '' or 2 in place of NULL, so no DBNull reaches the printer fields. Only
        ' the first row is read, and if there are no rows the current values stay as they are.
        Dim cfg = conexBD.ConsultaBD_DataTableReader("SELECT COALESCE(ImpresoraTicket, ''), COALESCE(CabeceraTKT, ''), COALESCE(PieTKT, ''), COALESCE(DatosEmpresa, ''), COALESCE(NumDecimales, 2) FROM Configuracion")
        If cfg.Read Then
            ImpresoraTicket = cfg(0) : CabeceraTKT = cfg(1) : PieTKT = cfg(2)
            DatosConfiguracionEmpresa = cfg(3) : NumDecimales = cfg(4)
        End If
    End Sub

    Private Sub QueHacerEliminarImporte(sender As Object, e As EventArgs) Handles cmdEliminarDeuda.Click
        ' Hiding frNuevoImporte puts NuevoImporteMotivo into delete mode.
        frModificarImporte.Location = frDeudas.Location
        frModificarImporte.Visible = True
        frNuevoImporte.Visible = False
        lblInfoModificar.Visible = False
        lblInfoEliminar.Location = frNuevoImporte.Location
        lblInfoEliminar.Visible = True
    End Sub
    Private Sub PagosDeLaDeuda(sender As Object, e As DataGridViewCellEventArgs) Handles gridPagos.CellClick
        ' Clicks on the header row (RowIndex -1) are ignored. Columns are matched by their header
        ' text, taken from entries 18, 19 and 20.
        If e.RowIndex > -1 Then
            Select Case e.ColumnIndex
                Case gridPagos.Columns(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 18)).Index
                    AccionEliminarPago(gridPagos.Rows(e.RowIndex))
                Case gridPagos.Columns(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 19)).Index
                    AccionModificarPago(gridPagos.Rows(e.RowIndex))
                Case gridPagos.Columns(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 20)).Index
                    AccionImprimirTicket(gridPagos.Rows(e.RowIndex))
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when the employee dialog is cancelled, and callers test for Nothing.
    ''' </summary>
    Private Function PreguntarSiYOResponsableUsuario() As Tabla_Empleados
        Dim DatosEmpleados As Tabla_Empleados = Nothing
        Dim Punto As Point = New Point(Me.Left + frHijo.Left + frMotivos.Left, Me.Top + frHijo.Top + frMotivos.Top)
        Dim Tamaño As Size = frDeudas.Size
        Dim LSelEmp As New frmEmpleados(Punto, Tamaño)
        If LSelEmp.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DatosEmpleados = LSelEmp.Valor
        End If
        Return DatosEmpleados
    End Function
    Private Sub AccionEliminarPago(ByVal RowActual As DataGridViewRow)
        Dim strSELECTCaja As String
        strSELECTCaja = DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 73) & Nombre_Organizacion & NBDAE &
                            DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 105)

        Dim tblrCaja = conexBD.ConsultaBD_DataTableReader(strSELECTCaja)
        ' If the check query returns any row, nothing is deleted and no message is shown. The
        ' deletion goes ahead only when the query returns no rows.
        If tblrCaja.Read Then
        Else
            Dim DatosEmpleados As Tabla_Empleados = PreguntarSiYOResponsableUsuario()
            If DatosEmpleados IsNot Nothing Then
                ' The condition is built as text: the account, message text 100, the formatted
                ' serial, text 107, the date cell, text 101, and the amount. In the amount text,
                ' CComa is replaced by CPunto.
                Dim ListaCondiciones() As String = InfoTabla(4)
                ListaCondiciones(0) = "Codigo_Cta_Cont = "
                ListaCondiciones(1) = CStr(lngCuentaContCliente)
                ListaCondiciones(2) = DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 100)
                ListaCondiciones(3) = Format(RowActual.Cells(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 17)).Value, strSerieCuentaCliente)
                ListaCondiciones(4) = DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 107)
                Dim strValorCondiciones As String = String.Concat(ListaCondiciones) &
                    RowActual.Cells(CFecha).Value & DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 101) &
                    Replace(CStr(RowActual.Cells(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 21)).Value), CComa, CPunto)

                ' The same condition string selects the Caja rows to delete and is stored in the
                ' incidence.
                conexBD.Delete_BD_Local("Caja", campo_error_BD, FicheroGBDSrvFac, strValorCondiciones) 'anula BD
                conexBD.GenerarIncidencia("Incidencias", strValorCondiciones, "", "", "0", DatosEmpleados.Cod_Empleado, "")

                ' The Deudas update passes 0 as the employee code, not the chosen employee's code.
                ' Then the paid total is recalculated and the list is reloaded.
                conexBD.Update_BD_Local("Deudas",
                                         DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 109),
                                         campo_error_BD, FicheroGBDSrvFac, "Codigo_Cta_Cont = " & lngCuentaContCliente, False, "", "", "", 0)
                frmCobro.ActualizarPagado(lngCuentaContCliente)

                CargarDeudas()
            End If
        End If
    End Sub
    Private Sub AccionImprimirTicket(ByVal RowActual As DataGridViewRow)
        Dim blnRealizarAccion As Boolean = True

        ' With no ticket printer configured, the user is asked. On OK the configuration is read
        ' again, and the length is checked again below because it may still be empty.
        If ImpresoraTicket.Length = 0 Then
            blnRealizarAccion = False
            Dim frmMsgIP As New Ticket.frmAvisoImpresora(KeyS,
                                                  Nombre_Organizacion,
                                                  NBDAE,
                                                  Servidor,
                                                  USER_)
            If frmMsgIP.ShowDialog = Windows.Forms.DialogResult.OK Then
                CargarConfiguracionImpresora()
                blnRealizarAccion = True
            End If
        End If

        If blnRealizarAccion And ImpresoraTicket.Length > 0 Then
            ' NumDecimales sets the number of decimals, with a leading zero, no parentheses and no
            ' digit grouping.
            Dim strTotalprovisional As String = FormatNumber(RowActual.Cells(TextosCuadrosDeDialogo(TD_ClientesConDeuda, 21)).Value, NumDecimales,
                                                             TriState.True, TriState.False, TriState.False)

            Dim Imprimir As New Ticket.Imprimir(conexBD, DirIdioma, NumDecimales)

            ' This is the field dblPendientePago minus the box's value, turned into text. For
            ' example, 150 − 100 gives "50".
            Dim strTotalAnterior As String = dblPendientePago - CType(txtPendientePago.Text, Double)

            Imprimir.ImprimirTicketCobroDeuda(ImpresoraTicket, DatosConfiguracionEmpresa, lngCodigoCliente, dblPendientePago,
                                              strTotalAnterior, strTotalprovisional, txtPendientePago.Text, CabeceraTKT,
                                              PieTKT)
        End If
    End Sub
    Private Sub AccionModificarPago(ByVal RowActual As DataGridViewRow)
        Dim strSELECTCaja As String
        strSELECTCaja = DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 73) & Nombre_Organizacion & NBDAE &
                        DevolverTextoMensaje(TextosCuadrosDeDialogo(TD_ClientesConDeuda), 110)
        Dim tblrCaja = conexBD.ConsultaBD_DataTableReader(strSELECTCaja)
        ' As when deleting, any row from the check query blocks the change without a message.
        If tblrCaja.Read Then
        Else
            Dim Punto As Point = New Point(Me.Left + frHijo.Left + frPagos.Left, Me.Top + frHijo.Top + frPagos.Top)
            ' The dialog is as wide as frPagos and stretches from the panel's top to the bottom of
            ' the form.
            Dim Tamaño As Size = New Size(frPagos.Width, Me.Height - Punto.Y)
            Dim frmDetalle As New frmModificarDetallePago(Punto, Tamaño, RowActual)
            ' Only an OK result reloads the list and redraws the panels. Cancelling leaves
            ' everything as it was.
            If frmDetalle.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CargarDeudas()
                If Me.blnDeshacer Then
                    Deshacer()
                Else
                    MostrarPanelDetalle(cmdVerTodos, TextoPanelDetalle)
                    MostrarPanelDetalleHuecoGrid()
                End If
            End If
        End If
    End Sub
End Class
