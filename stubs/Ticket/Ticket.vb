' Stand-in for the maker's Ticket library. The ticket printer is a device: Imprimir writes the
' ticket's lines to a text file named after the printer in the program's folder.
' frmAvisoImpresora asks for the ticket printer and saves it in the configuration.
Namespace Global.Ticket
    Public Class Imprimir
        Private ReadOnly bd As Utilidades.ConexionBD
        Private ReadOnly decimales As Integer

        Public Sub New(ByVal bd As Utilidades.ConexionBD, ByVal dirIdioma As String, ByVal decimales As Integer)
            Me.bd = bd
            Me.decimales = decimales
        End Sub

        Public Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal datosEmpresa As String, ByVal codCliente As Long, ByVal pendienteAnterior As Double, ByVal totalAnterior As String, ByVal pago As String, ByVal pendiente As String, ByVal cabecera As String, ByVal pie As String)
            Dim cliente = bd.ConsultaBD_DataTable("SELECT Nombres + ' ' + Apellidos FROM Clientes WHERE id_Cliente = ?", codCliente)
            Dim nombre = If(cliente.Rows.Count > 0, CStr(cliente.Rows(0)(0)), "")
            IO.File.AppendAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, impresora & ".txt"), {
                cabecera, datosEmpresa, "Cliente: " & codCliente & " " & nombre,
                "Deuda: " & FormatNumber(pendienteAnterior, decimales), "Total anterior: " & totalAnterior,
                "Pago: " & pago, "Pendiente: " & pendiente, pie, ""})
        End Sub
    End Class

    Public Class frmAvisoImpresora
        Inherits Form

        Friend ReadOnly txtImpresora As New TextBox With {.Bounds = New Rectangle(10, 40, 340, 25)}
        Friend ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .Bounds = New Rectangle(180, 75, 80, 30)}
        Private ReadOnly cadena As String

        Public Sub New(ByVal clave As String, ByVal organizacion As String, ByVal baseDatos As String, ByVal servidor As String, ByVal usuario As String)
            cadena = "Provider=SQLOLEDB;Data Source=" & servidor & ";Initial Catalog=" & baseDatos & ";User ID=" & usuario & ";Password=" & clave
            Me.Text = "Impresora de tickets"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(360, 115)
            Dim aviso As New Label With {.Text = "No hay impresora de tickets configurada. Indique su nombre:", .Bounds = New Rectangle(10, 10, 340, 25)}
            Dim cancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(270, 75, 80, 30)}
            Me.Controls.AddRange(New Control() {aviso, txtImpresora, cmdAceptar, cancelar})
            Me.CancelButton = cancelar
            AddHandler cmdAceptar.Click, AddressOf Aceptar
        End Sub

        ' Saves the printer in Configuracion of the given database (a new row when there is none).
        Private Sub Aceptar(ByVal sender As Object, ByVal e As EventArgs)
            If txtImpresora.Text.Trim = "" Then Return
            Dim conexion As New System.Data.OleDb.OleDbConnection(cadena)
            conexion.Open()
            Dim bd As New Utilidades.ConexionBD(conexion)
            If bd.Ejecutar("UPDATE Configuracion SET ImpresoraTicket = ?", txtImpresora.Text.Trim) = 0 Then
                bd.Ejecutar("INSERT INTO Configuracion (ImpresoraTicket) VALUES (?)", txtImpresora.Text.Trim)
            End If
            conexion.Close()
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
