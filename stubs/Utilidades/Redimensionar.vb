' Stand-in for the maker's Utilidades library: fits the program's forms to the screen and
' scales their controls when the size changes.
Imports System.Data.OleDb

Namespace Global.Utilidades
    Public Module Resolucion
        ' Modes of CambiarTamaño: a resize by the user, and a maximize.
        Public Const TamañoResolucion As Integer = 1
        Public Const ESMAXIMIZADO As Integer = 2

        ' Zoom out: the form and its controls to three quarters of their size.
        Public Sub ReducirResolucion(ByVal formulario As Form)
            Redimensionar.Escalar(formulario, formulario.Width, formulario.Height, formulario.Width * 0.75, formulario.Height * 0.75, TamañoResolucion)
        End Sub
    End Module

    Public Class Redimensionar
        Public Sub New(ByVal conex As OleDbConnection, ByVal disco As String, ByVal proc As String)
        End Sub

        ' The size the program's forms take: the screen's working area.
        Public Sub ObtenerDimensiones(ByRef ancho As Double, ByRef alto As Double)
            ancho = Screen.PrimaryScreen.WorkingArea.Width
            alto = Screen.PrimaryScreen.WorkingArea.Height
        End Sub

        Public Sub CambiarTamaño(ByVal formulario As Form, ByVal ancho As Double, ByVal alto As Double, ByVal anchoNuevo As Double, ByVal altoNuevo As Double, ByVal modo As Integer)
            Escalar(formulario, ancho, alto, anchoNuevo, altoNuevo, modo)
        End Sub

        ' Scales every control by the ratio of the new size to the old one, the minimum size no
        ' further than the new size; a maximized form keeps the size the window got.
        Friend Shared Sub Escalar(ByVal formulario As Form, ByVal ancho As Double, ByVal alto As Double, ByVal anchoNuevo As Double, ByVal altoNuevo As Double, ByVal modo As Integer)
            If ancho <= 0 OrElse alto <= 0 Then Return
            Dim fx As Double = anchoNuevo / ancho, fy As Double = altoNuevo / alto
            formulario.SuspendLayout()
            If modo <> ESMAXIMIZADO Then
                formulario.MinimumSize = New Size(CInt(Math.Min(formulario.MinimumSize.Width * fx, anchoNuevo)), CInt(Math.Min(formulario.MinimumSize.Height * fy, altoNuevo)))
                formulario.Size = New Size(CInt(anchoNuevo), CInt(altoNuevo))
            End If
            For Each hijo As Control In formulario.Controls
                EscalarControl(hijo, fx, fy)
            Next
            formulario.ResumeLayout()
        End Sub

        ' Children first, so each font is scaled from its own size and not again from its parent's.
        Private Shared Sub EscalarControl(ByVal control As Control, ByVal fx As Double, ByVal fy As Double)
            For Each hijo As Control In control.Controls
                EscalarControl(hijo, fx, fy)
            Next
            control.SetBounds(CInt(control.Left * fx), CInt(control.Top * fy), CInt(control.Width * fx), CInt(control.Height * fy))
            control.Font = New Font(control.Font.FontFamily, CSng(Math.Max(1, control.Font.Size * Math.Min(fx, fy))), control.Font.Style)
        End Sub
    End Class
End Namespace
