' Plain stand-in for the maker's Avisos library: the notice that the licence has expired. It
' activates nothing; OK closes it.
Namespace Global.Avisos
    Public Class frmModCaducado
        Inherits Form

        Public Sub New(ByVal letras As String, ByVal intentosWeb As Integer, ByVal soloLetras As String, ByVal ayuda As Object, ByVal usuarioBD As String)
            Me.Text = "Licencia"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(360, 110)
            Dim aviso As New Label With {.Text = "La licencia de este programa ha caducado.", .AutoSize = False, .Bounds = New Rectangle(10, 15, 340, 40)}
            Dim aceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(140, 65, 80, 30)}
            Me.Controls.AddRange(New Control() {aviso, aceptar})
            Me.AcceptButton = aceptar
        End Sub
    End Class
End Namespace
