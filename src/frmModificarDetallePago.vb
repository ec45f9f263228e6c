' Shows a payment of the debt and stores its changed amount, date or payment method.
Public Class frmModificarDetallePago
    Inherits Form

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size, ByVal fila As DataGridViewRow)
        Throw New NotImplementedException()
    End Sub
End Class
