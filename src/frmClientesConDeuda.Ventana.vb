' Keeps this window laid out and coloured as the user resizes, maximizes or clicks the header
' buttons, and reads two values from a database row for callers. The two baseline fields hold the
' form's last known size. ResizeBegin, ResizeEnd, the maximize branch of Resize and the first zoom
' button each refresh them, and both calls to CambiarTamaño pass that baseline together with the
' new size. The header buttons and the flag show their info labels only while the pointer is over
' them. ObtenerDisco_Procesador does not touch the layout code and opens and closes its own
' connection.
Imports System.Data.OleDb
Imports Utilidades.ConexionBD
Imports Ticket
Imports System.Data.SqlClient
Imports Utilidades

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Width and height of the form before the current resize, passed to CambiarTamaño as the old
    ''' dimensions.
    ''' </summary>
    Dim ancho_formulario_diseñador As Double
    Dim alto_formulario_diseñador As Double

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents frDeudas As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grid_Deudas As System.Windows.Forms.DataGridView

#Region "Redimensionar"
    ' The form's size is the baseline for the first resize or maximize.
    Private Sub CargarTamañoForm()
        ancho_formulario_diseñador = Me.Width
        alto_formulario_diseñador = Me.Height
    End Sub

    ' Centres each control of the container horizontally.
    Private Sub CentrarObjetosEnContenedor(ByVal contenedor As Control)
        ' Integer division rounds an odd gap down. For example, a 121-wide control in a 500-wide
        ' client area gets Left = 379 \ 2 = 189. A control wider than the container gets a
        ' negative Left.
        For Each control As Control In contenedor.Controls
            control.Left = (contenedor.ClientSize.Width - control.Width) \ 2
        Next
    End Sub

    'redimensionar formulario
    Private Sub frmClientesConDeuda_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' Snapshot taken when the drag starts, so ResizeEnd knows the size the form had before the
        ' drag.
        ancho_formulario_diseñador = Me.Width
        alto_formulario_diseñador = Me.Height
    End Sub

    Private Sub frmClientesConDeuda_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Keeps the dragged size, then puts the form back to the baseline so CambiarTamaño gets
        ' both the old size and the new one. For example, a drag from 800x600 to 1000x700 calls it
        ' with 800, 600, 1000, 700.
        Dim tmp_ancho As Double = Me.Width
        Dim tmp_alto As Double = Me.Height
        Me.Width = ancho_formulario_diseñador
        Me.Height = alto_formulario_diseñador

        Call Me.tamaño.CambiarTamaño(Me, ancho_formulario_diseñador, alto_formulario_diseñador, tmp_ancho, tmp_alto, TamañoResolucion)

        ' Whatever size CambiarTamaño leaves the form at becomes the baseline for the next resize.
        ancho_formulario_diseñador = Me.Width
        alto_formulario_diseñador = Me.Height
    End Sub

    Private Sub frmClientesConDeuda_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Only the maximized state is handled here. Plain drags go through ResizeBegin and
        ' ResizeEnd, and this handler does nothing when the form is restored from maximized.
        If Me.WindowState = FormWindowState.Maximized Then
            Dim tmp_ancho As Double = Me.Width
            Dim tmp_alto As Double = Me.Height
            ' As ResizeEnd, but passing ESMAXIMIZADO; the form keeps its size (setting it here
            ' resizes the form under Mono and runs this handler again).
            Call Me.tamaño.CambiarTamaño(Me, ancho_formulario_diseñador, alto_formulario_diseñador, tmp_ancho, tmp_alto, ESMAXIMIZADO)
            ' As in ResizeEnd, the resulting size becomes the new baseline.
            ancho_formulario_diseñador = Me.Width
            alto_formulario_diseñador = Me.Height
        End If
    End Sub
#End Region

#Region "Zoom"
    Private Sub fr_Zoom1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' After ReducirResolucion changes the form, the baseline is refreshed so the next resize
        ' starts from the reduced size rather than the earlier one.
        ReducirResolucion(Me)
        CargarTamañoForm()
    End Sub

    ''' <summary>
    ''' Each header button and the flag pair a MouseMove that shows its info label with a MouseLeave
    ''' that hides it again.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        Me.LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        Me.LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        Me.LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        Me.LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        Me.LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        Me.LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        Me.LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        Me.LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click

    End Sub
#End Region

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        Me.lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        Me.lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' The colour index is advanced before the repaint, so each click recolours the whole form
        ' with the colours for the new index.
        Me.color.AumentarIndicecol()
        Me.color.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click

    End Sub

#Region "Motivos"
    Friend WithEvents frMotivos As System.Windows.Forms.Panel
    Friend WithEvents grid_Motivos As System.Windows.Forms.DataGridView
#End Region

    Friend WithEvents lblNomCliente As Label

    ''' <summary>
    ''' Fills disco and procesador from the first row the query returns and ignores any further
    ''' rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so when the query returns no row the caller's earlier
        ' values are not left in place.
        disco = ""
        procesador = ""
        Dim cadenaConexion As String = "" & Application.StartupPath & ""
        Dim cn As New OleDbConnection(cadenaConexion)
        ' The connection is opened before the Try. If Open fails, the exception propagates and
        ' there is nothing to close. Once it is open, the Finally closes it even when the query or
        ' a conversion throws.
        cn.Open()
        Try
            Dim conexion As New Utilidades.ConexionBD(cn)
            Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader("")
            If lector.Read() Then
                ' CStr throws on a DBNull column value, and the Finally still closes the
                ' connection.
                disco = CStr(lector(""))
                procesador = CStr(lector(""))
            End If
        Finally
            cn.Close()
        End Try
    End Sub
End Class
