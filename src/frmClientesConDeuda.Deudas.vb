' Lists each customer's pending debt installments in grid_Deudas, lets the user pick one to work
' on, and sends a balance message. On load, CargarDeudas queries the database and binds the same
' DataTable to both the grid and cSource, so later filtering through cSource changes what the grid
' shows. Rows whose total is zero or already covered by the payment are passed to Update_BD_Local
' and hidden through OcultarFila. Hiding sets filasCerradas, which makes CargarDeudas query again
' once. A cell click stores the chosen debt and customer in the form fields, then narrows the grid
' to that customer with Filtrar_DataGridView.
Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Friend WithEvents numPago As DataGridViewTextBoxColumn
    Friend WithEvents Enviar As DataGridViewImageColumn
    Friend WithEvents CmdHistoritoDeudasPagadas As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents cmdAsistenteIA As Button
    Friend WithEvents lblDll As Label

    ''' <summary>
    ''' IdClienteDeuda and IdDeudaSeleccionada both take the row's Deuda value (Id_CtaCteCab), and a
    ''' click on a non-message cell resets IdClienteDeuda to 0 first.
    ''' </summary>
    Dim IdClienteDeuda As Long
    Dim IdClienteSeleccionado As Long
    Dim cSource As New BindingSource
    Dim IdDeudaSeleccionada As Long
    Dim ValorTotalProducto As Double
    ''' <summary>
    ''' Filled on load from the Valor column of the Parametro_Inicio row whose Id_Param is
    ''' enumOrigenMenu_vieneDe, and left empty if no row is found.
    ''' </summary>
    Dim origen As String

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
    Private Sub frmClientesConDeuda_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Cerrar el formulario 
        MyInstance = Nothing
    End Sub

    Private Sub frmClientesConDeuda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Cargar tamaño del formulario 
        CargarTamañoForm()
        ' Runs before the controls in Frame4 are centred, so the grid already holds data when the
        ' layout is set.
        CargarDeudas()
        CentrarObjetosEnContenedor(Frame4)

        'Analizar si viene del MENU: PRINCIPAL o CLIENTES.
        Dim cBD_Local = conexBD.ConsultaBD_DataTableReader("Select * From Parametro_Inicio Where Id_Param=" & enumOrigenMenu_vieneDe & "")
        If cBD_Local.Read Then
            origen = cBD_Local.Item("Valor")
        End If
        'busca nombre del cliente con deudas
        ct_buscar_n.Left = Label4.Left + Label4.Width + 5

    End Sub
    Private Sub CargarDeudas()

        ' Each join also matches error_BD, so rows from one data set never pair with another. Only
        ' installments in the Pendiente_de_pago state within BaseDatos_Normal are returned.
        Dim StrSQL As String = "Select C.id_Cliente, CtaCta.Valor As Valor_Total, Deuda_Pagos.Abono, FORMAT(Deuda_Pagos.Fecha_Vencimiento, 'yyyy-MM-dd') As Fecha_Vencimiento, Clientes.Telefono as celular, Clientes.Nombres + ' ' + Clientes.Apellidos As Cliente, Deuda_Pagos.Id_Pago As Num_Pago, Deuda_Pagos.Id_CtaCteCab As Deuda " &
        "FROM (((Clientes_Deudas AS C INNER JOIN  CtaCte_Cab As CtaCta ON C.Id_CtaCteCab=CtaCta.Id_CtaCteCab and C.error_BD=CtaCta.error_BD) INNER JOIN Clientes On C.id_Cliente=Clientes.id_Cliente and C.error_BD=Clientes.error_BD) INNER JOIN Deuda_Pagos On C.Id_CtaCteCab= Deuda_Pagos.Id_CtaCteCab and C.error_BD=Deuda_Pagos.error_BD)" &
            " where Deuda_Pagos.Estado=" & Estado.Pendiente_de_pago &
        " And C.Error_Bd=" & BaseDatos_Normal

        ' With this option on, only customers whose sub-agenda lies on a route assigned to the
        ' current user (estado=0) are listed.
        If cfgControlDeudasClientesRepartidos Then
            StrSQL += " AND C.IdSubAgenda IN (SELECT Id_SubAgenda FROM Clientes_Rutas_Asignadas WHERE estado=0 AND Id_Ruta IN (SELECT id_ruta FROM Rutas_Clientes_Usuarios WHERE id_Usuario=" & IdUsuario & ")) "


        End If

        StrSQL += ";"


        Dim cBD_Local = conexBD.ConsultaBD_DataTable(StrSQL)

        cBD_Local.TableName = "Configuration"

        ' The grid and cSource share one DataTable, so a filter set on cSource is seen by the
        ' grid.
        grid_Deudas.DataSource = cBD_Local
        cSource.DataSource = cBD_Local

        ' For example, Valor_Total 1000 with Abono 1000 hides the row, and Abono 600 keeps it. A
        ' null Abono skips the second check.
        For Each row As DataGridViewRow In grid_Deudas.Rows

            If row.Cells("Valor_Total").Value = 0 Then
                'Agregar 20/02/2023 evitar visualizar deudas equivocadas, anuladas o canceladas false!.
                conexBD.Update_BD_Local("Deuda_Pagos", "Estado", IdUsuario, cfgControlDeudasClientesRepartidos, "Id_Pago=" & row.Cells("num_pago").Value, False, "", "", "", BaseDatos_MAX)
                OcultarFila(row)
            End If

            If row.Visible Then
                'Incorporar si el saldo pendiente (deuda) de un cliente es cero, pasar a cliente al día
                If Not IsDBNull(row.Cells("Abono").Value) Then
                    'Agregar 20/02/2023 evitar visualizar deudas equivocadas, anuladas o canceladas false!.
                    If row.Cells("Abono").Value >= row.Cells("Valor_Total").Value Then
                        conexBD.Update_BD_Local("Deuda_Pagos", "Estado", IdUsuario, cfgControlDeudasClientesRepartidos, "Id_Pago=" & row.Cells("num_pago").Value, False, "", "", "", BaseDatos_MAX)
                        OcultarFila(row)
                    End If
                End If
            End If

        Next
        ' A search or selection rebuilds the rows, which would show the closed ones again: the
        ' list is read anew without them.
        If filasCerradas Then
            filasCerradas = False
            CargarDeudas()
        End If
    End Sub

    Private filasCerradas As Boolean

    ' The row at the binding's position cannot be hidden, so the position first moves to another
    ' row that is still shown.
    Private Sub OcultarFila(ByVal fila As DataGridViewRow)
        ' Returns the CurrencyManager for the grid's data source, whose Position is the current
        ' row.
        Dim posicion = BindingContext(grid_Deudas.DataSource)
        ' If no other row is still visible, the position stays where it is.
        If posicion.Position = fila.Index Then
            For Each otra As DataGridViewRow In grid_Deudas.Rows
                If otra.Visible AndAlso otra.Index <> fila.Index Then posicion.Position = otra.Index : Exit For
            Next
        End If
        fila.Visible = False
        filasCerradas = True
    End Sub

    Private Sub grid_Deudas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Deudas.CellClick

        ' Clears the previous selection and hides the payment and edit panels first, so a click on
        ' a header row (RowIndex -1) leaves nothing selected.
        lblNomCliente.Text = ""
        IdClienteSeleccionado = 0
        IdClienteDeuda = 0
        frMotivos.Visible = False
        frPagos.Visible = False
        cmdModificarDeuda.Visible = False
        cmdEliminarDeuda.Visible = False

        If e.RowIndex >= 0 Then

            ' The message column opens the send dialog and returns without selecting the debt.
            If e.ColumnIndex = grid_Deudas.Columns("Enviar").Index Then

                Dim ValorSaldoDeuda = CDbl(grid_Deudas.Rows(e.RowIndex).Cells("Valor_Total").Value) - CDbl(IIf(IsDBNull(grid_Deudas.Rows(e.RowIndex).Cells("Abono").Value), 0, grid_Deudas.Rows(e.RowIndex).Cells("Abono").Value))
                Dim nomcliente = CStr(grid_Deudas.Rows(e.RowIndex).Cells("cliente").Value)
                Dim idcliente = CInt(grid_Deudas.Rows(e.RowIndex).Cells("Id_Cliente").Value)

                ' The message carries Valor_Total minus Abono (a null Abono counts as 0), e.g.
                ' "<cliente> Saldo: 1500".
                Dim mensaje = nomcliente & " Saldo: " & ValorSaldoDeuda
                Dim f_enviarMensaje As New EnvioMensajes.frmMensaje(gNum_Psw, gUsrPSW, gNom_PC, gIPservidor, gNomBD_Local, idcliente, mensaje)
                f_enviarMensaje.ShowDialog()

                Exit Sub
            End If

            ' Values are read from the clicked row before Filtrar_DataGridView rebuilds the grid's
            ' rows.
            IdDeudaSeleccionada = grid_Deudas.Rows(e.RowIndex).Cells("Deuda").Value
            ValorTotalProducto = grid_Deudas.Rows(e.RowIndex).Cells("Valor_Total").Value

            lblNomCliente.Text = grid_Deudas.Rows(e.RowIndex).Cells("cliente").Value
            IdClienteSeleccionado = grid_Deudas.Rows(e.RowIndex).Cells("Id_Cliente").Value
            IdClienteDeuda = grid_Deudas.Rows(e.RowIndex).Cells("Deuda").Value

            'Cargar datos del Grid de Deudas, en el COMBO de Motivos
            Call Cargar_Motivos_de_deudas(grid_Deudas.Rows(e.RowIndex))

            Call cargar_vendedores()   'Cargar Combo de vendedores
            frMotivos.Visible = False

            ' Narrows the grid to every pending installment of the chosen customer.
            Filtrar_DataGridView(CStr(IdClienteSeleccionado), "Id_Cliente", grid_Deudas)

            Call verDeuda_Pagada_items_Conmenu()

            frPagos.Visible = True
            cmdModificarDeuda.Visible = True
            cmdEliminarDeuda.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Returns the number of rows that pass the filter. It returns 0 when nothing is bound or when
    ''' the filter raises an error, which is also shown in a message box.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        If cSource.DataSource Is Nothing Then Return 0

        Try
            ' Filtrar el datatable.
            Dim filtro = String.Empty
            ' Empty text, or a field other than Id_Cliente or Cliente, leaves the filter empty, so
            ' all rows are shown.
            If texto.Length > 0 Then

                Select Case True

                    Case campo = "Id_Cliente"
                        ' Quotes are doubled for the DataView filter syntax, e.g. O'Brien becomes
                        ' Cliente like '*O''Brien*', which matches the name anywhere in the field.
                        filtro = String.Format("{0} = '{1}'", campo, texto.Replace("'", "''"))
                    Case campo = "Cliente"
                        filtro = String.Format("{0} like '*{1}*'", campo, texto.Replace("'", "''"))

                End Select
            End If

            cSource.Filter = filtro

            ' Mostrar las filas filtradas en el DataGridView.
            DataGridView.DataSource = cSource.DataSource

            ' Counts the rows that pass the filter, not all rows in the table.
            Return cSource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, Nothing)
        End Try

        Return 0
    End Function
End Class
