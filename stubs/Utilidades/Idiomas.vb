' Stand-in for the maker's Utilidades library: translation of forms (table Traducciones) and the
' dialog-text catalogues (one plain file per screen and language: lines "number=text").
Imports System.Data.OleDb

Namespace Global.Utilidades
    Public Class Idiomas
        ' Sets the text of each control that Traducciones names for this form in the program's
        ' language (the folder of its dialog texts).
        Public Sub TraducirFormulario(ByVal conex As OleDbConnection, ByVal formulario As Form)
            Dim tabla = New ConexionBD(conex).ConsultaBD_DataTable("SELECT Control, Texto FROM Traducciones WHERE Formulario = ? AND Idioma = ?", formulario.Name, IO.Path.GetFileName(Global.ClientesConDeuda.GLOBALES.DirIdioma))
            For Each fila As DataRow In tabla.Rows
                For Each control In formulario.Controls.Find(CStr(fila("Control")), True)
                    control.Text = CStr(fila("Texto"))
                Next
            Next
        End Sub

        Public Shared Function TextosCuadrosDeDialogo(ByVal catalogo As String) As Dictionary(Of Integer, String)
            Dim textos As New Dictionary(Of Integer, String)
            For Each linea In IO.File.ReadAllLines(catalogo, Text.Encoding.UTF8)
                Dim igual = linea.IndexOf("="c)
                If igual > 0 Then textos(CInt(linea.Substring(0, igual))) = linea.Substring(igual + 1)
            Next
            Return textos
        End Function

        Public Shared Function TextosCuadrosDeDialogo(ByVal catalogo As String, ByVal numero As Integer) As String
            Return DevolverTextoMensaje(TextosCuadrosDeDialogo(catalogo), numero)
        End Function

        Public Shared Function DevolverTextoMensaje(ByVal textos As Dictionary(Of Integer, String), ByVal numero As Integer) As String
            Return textos(numero)
        End Function
    End Class

End Namespace
