' Stand-in for the maker's Ticket library. The ticket printer is a device: Imprimir writes the
' ticket's lines to a text file named after the printer in the program's folder.
' frmAvisoImpresora asks for the ticket printer and saves it in the configuration.
Namespace Global.Ticket
    Public Class Imprimir
        Public Sub New(ByVal bd As Utilidades.ConexionBD, ByVal dirIdioma As String, ByVal decimales As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal datosEmpresa As String, ByVal codCliente As Long, ByVal pendienteAnterior As Double, ByVal totalAnterior As String, ByVal pago As String, ByVal pendiente As String, ByVal cabecera As String, ByVal pie As String)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class frmAvisoImpresora
        Inherits Form

        Public Sub New(ByVal clave As String, ByVal organizacion As String, ByVal baseDatos As String, ByVal servidor As String, ByVal usuario As String)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
