' Plain stand-in for the maker's EnvioMensajes library and its messaging service: shows the
' recipient and the text; Enviar hands the message on to nothing and closes.
Namespace Global.EnvioMensajes
    Public Class frmMensaje
        Inherits Form

        Public ReadOnly Destinatario As Long
        Public ReadOnly Mensaje As String

        Public Sub New(ByVal numPsw As String, ByVal usuario As String, ByVal nombrePC As String, ByVal servidor As String, ByVal baseDatos As String, ByVal idCliente As Long, ByVal mensaje As String)
            Me.Destinatario = idCliente
            Me.Mensaje = mensaje
            Me.Text = "Enviar mensaje"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(400, 150)
            Dim para As New Label With {.Text = "Cliente: " & idCliente, .Bounds = New Rectangle(10, 10, 380, 20)}
            Dim texto As New TextBox With {.Text = mensaje, .Multiline = True, .ReadOnly = True, .Bounds = New Rectangle(10, 35, 380, 60)}
            Dim enviar As New Button With {.Text = "Enviar", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(310, 105, 80, 30)}
            Me.Controls.AddRange(New Control() {para, texto, enviar})
        End Sub
    End Class
End Namespace
