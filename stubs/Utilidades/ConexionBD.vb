' Stand-in for the maker's Utilidades library: the database class that the screen and its
' dialogs use, running their statements on the connection it is given.
Imports System.Data.OleDb

Namespace Global.Utilidades
    Public Class ConexionBD
        Public _conexion As OleDbConnection

        Public Sub New(ByVal conexion As OleDbConnection)
            Me._conexion = conexion
        End Sub

        ' Opens the program's own database, whose connection string lives in the program's hidden
        ' string store; that store is not here, so the connection string is empty and Open fails.
        Public Shared Function AbrirConexion() As ConexionBD
            Dim cn As New OleDbConnection(String.Empty)
            cn.Open()
            Return New ConexionBD(cn)
        End Function

        Public Function ConsultaBD_DataTable(ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
            Return Me._conexion.Consultar(sql, valores)
        End Function

        Public Function ConsultaBD_DataTableReader(ByVal sql As String, ByVal ParamArray valores() As Object) As DataTableReader
            Return ConsultaBD_DataTable(sql, valores).CreateDataReader()
        End Function

        ' Runs a statement of the program's own, with its values as parameters.
        Public Function Ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
            Return Me._conexion.Ejecutar(sql, valores)
        End Function

        ' A table named INSERT_BD... means that valores is a whole statement to run, with parametros
        ' for its "?" marks; any other table stores valores as the text of a new row.
        Public Sub Insert_BD_Local(ByVal tabla As String, ByVal valores As String, ByVal campo As String, ByVal fichero As Boolean, ByVal extra As String, ByVal ParamArray parametros() As Object)
            If tabla.StartsWith("INSERT_BD", StringComparison.OrdinalIgnoreCase) Then
                Ejecutar(valores, parametros)
            Else
                Ejecutar("INSERT INTO " & tabla & " (Tabla, Texto, Fecha) VALUES (?, ?, ?)", tabla, valores, Now)
            End If
        End Sub

        ' campos is the SET part; a bare column name is set to valor. A final "." of the text is
        ' dropped.
        Public Sub Update_BD_Local(ByVal tabla As String, ByVal campos As String, ByVal usuario As String, ByVal fichero As Boolean, ByVal condicion As String,
                                   ByVal historico As Boolean, ByVal anterior As String, ByVal extra1 As String, ByVal extra2 As String, ByVal valor As Long)
            campos = campos.Trim().TrimEnd("."c)
            If Not campos.Contains("=") Then campos &= " = " & valor
            Ejecutar("UPDATE " & tabla & " SET " & campos & " WHERE " & condicion)
        End Sub

        Public Sub Delete_BD_Local(ByVal tabla As String, ByVal campo As String, ByVal fichero As Boolean, ByVal condicion As String)
            Ejecutar("DELETE FROM " & tabla & " WHERE " & condicion)
        End Sub

        ' Records an incident on the rows of tabla that condicion selects, with the employee and date.
        Public Sub GenerarIncidencia(ByVal tabla As String, ByVal condicion As String, ByVal extra1 As String, ByVal extra2 As String, ByVal texto As String, ByVal empleado As Long, ByVal detalle As String)
            Ejecutar("INSERT INTO Incidencias (Tabla, Condicion, Texto, Detalle, Cod_Empleado, Fecha) VALUES (?, ?, ?, ?, ?, ?)", tabla, condicion, texto, detalle, empleado, Now)
        End Sub
    End Class

    Public Module Programa
        ' Parts of a connection string, joined in this order.
        Public Const CONEXION_PROVIDER As Integer = 1
        Public Const CONEXION_PATH As Integer = 3
        Public Const CONEXION_BD As Integer = 5
        Public Const CONEXION_PASS As Integer = 7

        Public Function GenerarStrArrConexion() As String()
            Return New String() {"Provider=", "", ";Data Source=", "", "\", "", ";Jet OLEDB:Database Password=", ""}
        End Function
    End Module

    Public Module Sql
        ' An array of n + 1 strings, to be filled by the caller.
        Public Function InfoTabla(ByVal n As Integer) As String()
            Dim lista(n) As String
            Return lista
        End Function
    End Module
End Namespace
