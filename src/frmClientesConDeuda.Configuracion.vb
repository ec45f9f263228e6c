' Loads two sets of startup settings from the database into private fields of the form: migration
' settings through a passed-in connection, and a counter limit and a "see all" flag through the
' form's own connection. Each loader reads only the first row of its query and leaves its defaults
' in place when no row comes back. The fields they fill are shared with the rest of the form, so
' other code sees these values only after the matching loader has run.
Partial Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Sub CargarDatosMigracion(ByVal bd As Utilidades.ConexionBD)
        ' Defaults are set first, so if the query returns no row, or the status column matches
        ' none of the cases below, migrarMotivos keeps the value from 3008 and migrarCobros stays
        ' empty.
        migrarCobros = ""

        migrarMotivos = PropietariosSegunIdioma(3008)
        Dim drquery As DataTableReader
        drquery = bd.ConsultaBD_DataTableReader(cmd.idiomasSQL(4590))
        If drquery.Read() Then
            If IsDBNull(drquery(cmd.idiomasSQL(4683))) Then
                migrarMotivos = PropietariosSegunIdioma(3012)
                migrarCobros = ""
            Else
                ' These three checks are separate Ifs, not ElseIf, so each one is tested in turn;
                ' whichever matches last sets the result.
                If drquery(cmd.idiomasSQL(4683)) = "" Then
                    migrarMotivos = PropietariosSegunIdioma(3020)
                    migrarCobros = ""
                End If
                ' Only the two matching status values copy a second column into migrarCobros; a
                ' null or empty status always clears it.
                If drquery(cmd.idiomasSQL(4683)) = cmd.idiomasSQL(4706) Then
                    migrarMotivos = PropietariosSegunIdioma(3028)
                    migrarCobros = drquery(cmd.idiomasSQL(4709))
                End If
                If drquery(cmd.idiomasSQL(4683)) = cmd.idiomasSQL(4734) Then
                    migrarMotivos = PropietariosSegunIdioma(3036)
                    migrarCobros = drquery(cmd.idiomasSQL(4709))
                End If
            End If
        End If
    End Sub
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Motivo As DataGridViewTextBoxColumn
    Friend WithEvents fechaMotivo As DataGridViewTextBoxColumn
    Friend WithEvents EmpleadoMotivo As DataGridViewTextBoxColumn
    Friend WithEvents frPagos As Panel
    Friend WithEvents txtPendientePago As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdVerTodos As Button

    ''' <summary>
    ''' Both are set by CargarDatosMigracion and are read elsewhere in the form.
    ''' </summary>
    Dim migrarMotivos As String
    Dim migrarCobros As String
    ''' <summary>
    ''' These keep their defaults of 0 and False until CargarDatosIniciales finds a row.
    ''' </summary>
    Dim maxContador As Integer
    Dim puedeVerTodos As Boolean

    Sub CargarDatosIniciales()
        Dim drquery As DataTableReader
        ' This uses the form's conexBD connection, unlike CargarDatosMigracion, which takes its
        ' connection as a parameter.
        drquery = conexBD.ConsultaBD_DataTableReader(cmd.idiomasSQL(4737))
        If drquery.Read() Then
            ' IIf evaluates both of its arguments, so the fallback lookup runs even when the
            ' column has a value. The chosen result is then converted to Integer on assignment.
            maxContador = IIf(IsDBNull(drquery(cmd.idiomasSQL(4921))), PropietariosSegunIdioma(3040), drquery(cmd.idiomasSQL(4921)))
            puedeVerTodos = IIf(IsDBNull(drquery(cmd.idiomasSQL(4946))), CBool(PropietariosSegunIdioma(3044)), drquery(cmd.idiomasSQL(4946)))
        End If

    End Sub

    ''' <summary>
    ''' WithEvents lets handlers in the form bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents cmdCobro As Button
    Friend WithEvents frModificarImporte As Panel
    Friend WithEvents cmdAceptarImporte As Button
    Friend WithEvents cmdCancelarImporte As Button
    Friend WithEvents frNuevoImporte As Panel
    Friend WithEvents txtImporteNuevo As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents txtPagado As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtImporte As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtFecha As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtFactura As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lblNomClienteMod As Label
    Friend WithEvents lblInfoModificar As Label
    Friend WithEvents cmdEliminarDeuda As Button
    Friend WithEvents cmdModificarDeuda As Button
    Friend WithEvents lblInfoEliminar As Label
    Friend WithEvents fechapago As DataGridViewTextBoxColumn
    Friend WithEvents importePagado As DataGridViewTextBoxColumn
    Friend WithEvents empleadoPago As DataGridViewTextBoxColumn
    Friend WithEvents formaPago As DataGridViewTextBoxColumn
    Friend WithEvents codempleado As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents Modificar As DataGridViewImageColumn
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents Reimprimir As DataGridViewImageColumn
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents nomCliente As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents importe As DataGridViewTextBoxColumn
    Friend WithEvents Pagado As DataGridViewTextBoxColumn
    Friend WithEvents codCliente As DataGridViewTextBoxColumn
End Class
