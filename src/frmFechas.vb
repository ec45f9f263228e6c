' Asks for two dates; FECHAD and FECHAH give the chosen range.
Public Class frmFechas
    Inherits Form

    ''' <summary>
    ''' Both stay at Date's default value until Aceptar runs, so a cancelled dialog leaves them that
    ''' way.
    ''' </summary>
    Public FECHAD As Date
    Public FECHAH As Date
    Friend ReadOnly desde As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Dock = DockStyle.Top}
    Friend ReadOnly hasta As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Dock = DockStyle.Top}
    Friend ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Right}

    Public Sub New(ByVal unaFecha As Boolean)
        Me.Text = "Fechas"
        Me.Size = New Size(300, 150)
        Me.StartPosition = FormStartPosition.CenterParent
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Dim cmdCancelar As New Button With {.Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        botones.Controls.AddRange(New Control() {cmdAceptar, cmdCancelar})
        ' Both pickers are docked Top, and docking lays out from the last control added, so desde
        ' ends up above hasta.
        Me.Controls.AddRange(New Control() {hasta, desde, botones})
        ' Enter accepts and Escape cancels.
        Me.AcceptButton = cmdAceptar
        Me.CancelButton = cmdCancelar
        AddHandler cmdAceptar.Click, AddressOf Aceptar
    End Sub

    Private Sub Aceptar(ByVal sender As Object, ByVal e As EventArgs)
        ' .Date drops the time, so both ends of the range are midnight of the chosen days.
        FECHAD = desde.Value.Date
        FECHAH = hasta.Value.Date
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
