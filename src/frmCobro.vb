' The payment dialog: takes the amount and the payment method of a debt's payment and stores it.
Public Class frmCobro
    Inherits Form

    Public Sub New(ByVal punto As Point, ByVal tamaño As Size, ByVal cliente As Long, ByVal nombre As String, ByVal factura As Long, ByVal motivo As Long, ByVal pendiente As Double)
        Throw New NotImplementedException()
    End Sub
End Class
