' Lists the employees; the chosen one is returned as Valor. Cancel returns nothing.
Public Class frmEmpleados
    Inherits Form

    ''' <summary>
    ''' Stays Nothing unless Aceptar runs with a row selected; then only Cod_Empleado is filled in.
    ''' </summary>
    Public Valor As Tabla_Empleados
    ''' <summary>
    ''' ValueMember makes SelectedValue the row's Cod_Empleado, which Aceptar reads.
    ''' </summary>
    Friend ReadOnly lista As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "Nombre", .ValueMember = "Cod_Empleado"}
    Friend ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Right}

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size)
        Me.Text = "Empleado"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = punto
        Me.Size = tamaño
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Dim cmdCancelar As New Button With {.Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        botones.Controls.AddRange(New Control() {cmdAceptar, cmdCancelar})
        Me.Controls.AddRange(New Control() {lista, botones})
        Me.CancelButton = cmdCancelar
        ' Employees are listed in name order.
        lista.DataSource = oData.ConsultaBD_DataTable("SELECT Cod_Empleado, Nombre FROM Empleados ORDER BY Nombre")
        AddHandler cmdAceptar.Click, AddressOf Aceptar
        ' A double-click accepts, as the button does.
        AddHandler lista.DoubleClick, AddressOf Aceptar
    End Sub

    Private Sub Aceptar(ByVal sender As Object, ByVal e As EventArgs)
        ' With nothing selected, the dialog stays open and Valor is left unchanged.
        If lista.SelectedItem Is Nothing Then Return
        Valor = New Tabla_Empleados With {.Cod_Empleado = CLng(lista.SelectedValue)}
        ' Setting DialogResult closes the modal dialog with OK.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
