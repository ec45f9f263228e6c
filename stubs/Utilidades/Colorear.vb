' Stand-in for the maker's Utilidades library: colour schemes of the program's forms. The
' scheme chosen for each form is kept in the table Colores_Formularios.
Imports System.Data.OleDb

Namespace Global.Utilidades
    Public Class Colorear
        ' Back colour, text colour, border colour, focused box, text box; one row per scheme.
        Private Shared ReadOnly Esquemas As Color(,) = {
            {Color.WhiteSmoke, Color.Black, Color.SteelBlue, Color.LightYellow, Color.White},
            {Color.LightSteelBlue, Color.Navy, Color.Navy, Color.Khaki, Color.AliceBlue},
            {Color.DarkSlateGray, Color.White, Color.Orange, Color.Moccasin, Color.Gainsboro}}
        Private ReadOnly bd As ConexionBD
        Private ReadOnly nombre As String
        Private indice As Integer

        Public Sub New(ByVal conex As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal nombre As String)
            Me.bd = New ConexionBD(conex)
            Me.nombre = nombre
            Dim dr = bd.ConsultaBD_DataTableReader("SELECT Indice FROM Colores_Formularios WHERE Formulario = ?", nombre)
            If dr.Read() Then Me.indice = CInt(dr("Indice")) Mod Esquemas.GetLength(0)
        End Sub

        Public Sub ColorearFormulario(ByVal control As Control)
            control.BackColor = Esquemas(indice, 0)
            control.ForeColor = Obtenercolorletra()
            For Each hijo As Control In control.Controls
                If TypeOf hijo Is Button Then
                    CType(hijo, Button).FlatAppearance.BorderColor = Esquemas(indice, 2)
                ElseIf TypeOf hijo Is TextBox Then
                    hijo.BackColor = ObtenercolorTextBox()
                End If
                If Not TypeOf hijo Is TextBox Then ColorearFormulario(hijo)
            Next
        End Sub

        ' Moves to the next scheme and keeps it for the next opening.
        Public Sub AumentarIndicecol()
            indice = (indice + 1) Mod Esquemas.GetLength(0)
            bd.Ejecutar("DELETE FROM Colores_Formularios WHERE Formulario = ?", nombre)
            bd.Ejecutar("INSERT INTO Colores_Formularios (Formulario, Indice) VALUES (?, ?)", nombre, indice)
        End Sub

        Public Function Obtenercolorletra() As Color
            Return Esquemas(indice, 1)
        End Function

        Public Function ObtenerColor_Foco() As Color
            Return Esquemas(indice, 3)
        End Function

        Public Function ObtenercolorTextBox() As Color
            Return Esquemas(indice, 4)
        End Function
    End Class
End Namespace
