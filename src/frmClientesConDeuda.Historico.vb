' Lists a customer's paid invoices for a date range the user chooses, and checks the licence each
' time the form is shown. The date button stores its range in fd and fh, and CargarGrid turns them
' into a SQL query and binds the result. An optional store filter and customer filter narrow the
' query. The form also opens HTML help, restarts an external assistant program and can show the
' assembly name.
Imports System.IO
Imports Utilidades
Imports EnvioMensajes
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Threading
Imports Avisos.Avisos
Imports System.Reflection
Imports FacturacionElectronicaPV


Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Formats fd and fh as eight digits, year then month then day. The query turns FECHA into the
    ''' same form with style 112 and casts it to INT, so later days always give larger numbers and
    ''' the time of day is ignored.
    ''' </summary>
    Private Cad_FechaSql As String = "yyyyMMdd"
    ''' <summary>
    ''' Given the same DataTable as grid_Deudas every time CargarGrid runs.
    ''' </summary>
    Private bs_Deudas As New BindingSource
    ''' <summary>
    ''' fd and fh are the inclusive range bounds. They are set only when frmFechas returns OK.
    ''' </summary>
    Private fd As Date
    Private fh As Date
    ''' <summary>
    ''' Set to True once the user has picked a range.
    ''' </summary>
    Private fechasPersonalizadas As Boolean

    ''' <summary>
    ''' If the licence check fails, the expiry dialog is shown modally and the form then closes
    ''' whatever the dialog returns.
    ''' </summary>
    Private Sub frmClientesConDeuda_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not ComprobarFechas() = True Then
            Dim frmCaducado As New Avisos.frmModCaducado(GLOBALES.vLetras, GLOBALES.vIntentosWeb, GLOBALES.vSoloLetras1, GLOBALES.oAyuda, GLOBALES.NAME_DB_USER)
            Dim resultado As DialogResult = frmCaducado.ShowDialog
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' A licence type of 1 always passes. Type 2 is decided by util.ComprobarFechas. Any other
    ''' value, including Nothing, returns False and so closes the form.
    ''' </summary>
    Private Function ComprobarFechas() As Boolean
        Dim Valor As Boolean
        Dim util As New Utilidades.Utilidades1(GLOBALES.oData, GLOBALES.vIntentosWeb, GLOBALES.vSoloLetras1, GLOBALES.vServidor_Web, Application.StartupPath)
        Dim tipoLic As String = Nothing
        Valor = False
        tipoLic = util.ObtenerTipoLic


        If tipoLic = 1 Then
            Valor = True
        Else
            If tipoLic = 2 Then
                Valor = util.ComprobarFechas(tipoLic)
            End If
        End If

        Return Valor
    End Function

    ''' <summary>
    ''' The help page name is the title text, lowercased and with every colon removed, plus ".html".
    ''' "NF" is passed only when vServidor_Web is "1"; otherwise an empty string is passed.
    ''' </summary>
    Private Sub cmd_Ayuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim strTemp As String = ""

        If GLOBALES.vServidor_Web = "1" Then strTemp = "NF"

        GLOBALES.oAyuda.AbrirAyuda(strTemp, Application.StartupPath & "\Ayuda\HTML\" & LCase(Replace(Me.lblTitulo.Text, ":", "", 1, -1, CompareMethod.Text)) & ".html")
    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves the range and the grid as they were.
    ''' </summary>
    Private Sub CmdHistoritoDeudasPagadas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdHistoritoDeudasPagadas.Click
        Dim frm2 As New frmFechas(False)

        If frm2.ShowDialog = Windows.Forms.DialogResult.OK Then
            fechasPersonalizadas = True
            fd = frm2.FECHAD
            fh = frm2.FECHAH

            Call CargarGrid()
        End If
    End Sub

    ''' <summary>
    ''' The LEFT JOINs keep paid invoices that have no debt row, payment form or VeriFactu row. A
    ''' missing VeriFactu state becomes 0, which shows as 'No Enviada'. Deuda_Inicial adds Entregas
    ''' and Pago_Preparacion with nulls as zero, so 30.00 and a null give 30.00. A null Fecha_Pago
    ''' shows as 0.
    ''' </summary>
    Private Sub CargarGrid()
        Dim strVerifactu As String = "LEFT JOIN verifactu_factura_sif WITH(NOLOCK) ON verifactu_factura_sif.verifactu_cod_factura = facturas.COD_FACTURA "

        Dim strsql As String = "SELECT facturas.serie AS Serie, facturas.num_factura AS Nro_Factura, facturas.fecha AS Fecha, facturas.COD_FACTURA, " & _
                                  "(CASE CONVERT(VARCHAR(1),isnull(verifactu_factura_sif.verifactu_cod_estado_reg,0),0) WHEN '0' THEN 'No Enviada' WHEN '1' THEN 'Correcto' WHEN '2' THEN 'AceptadaConErrores' WHEN '3' THEN 'Incorrecto' else 'No Enviada' END) AS EstadoVerifactu, " & _
                                  "clientes.cta_contable AS Nro_Cliente, " & _
                                  "clientes.razonsocial AS Nombre_Cliente, " & _
                                  "cast(isnull(fecha_pago,0) AS INT) AS Fecha_Pago, " & _
                                  "CONVERT(DECIMAL(18,2),importe_deuda) AS Pendiente, " & _
                                  "formas_pago.descripcion AS Forma_Pago, " & _
                                  "CONVERT(DECIMAL(18,2),facturas.base_imp) AS Importe_Bruto, " & _
                                  "CONVERT(DECIMAL(18,2),facturas.iva) AS Iva, " & _
                                  "CONVERT(DECIMAL(18,2),facturas.Total) AS Importe_Neto, " & _
                                  "CONVERT(DECIMAL(18,2),deudas_facturas.Entregas) AS Entregas, " & _
                                  "CONVERT(DECIMAL(18,2),deudas_facturas.Pago_Preparacion) AS Pago_Preparacion, " & _
                                  "CONVERT(DECIMAL(18,2),(isnull(deudas_facturas.Entregas,0) + isnull(deudas_facturas.Pago_Preparacion,0))) As Deuda_Inicial " & _
                              "FROM facturas WITH(NOLOCK) " & _
                              "INNER JOIN clientes WITH(NOLOCK) ON clientes.cta_contable = facturas.cta_cliente " & _
                              "LEFT JOIN deudas_facturas WITH(NOLOCK) ON deudas_facturas.cta_factura = facturas.COD_FACTURA " & _
                              "LEFT JOIN formas_pago WITH(NOLOCK) ON formas_pago.cod_formas_pago = facturas.cod_formas_pago " & strVerifactu & _
                              "WHERE SN='S' AND estado_pago = 1 AND CAST(CONVERT(VARCHAR(20),facturas.FECHA,112) AS INT) >= '" & Format(fd, Cad_FechaSql) & _
                              "' AND CAST(CONVERT(VARCHAR(20),facturas.FECHA,112) AS INT) <= '" & Format(fh, Cad_FechaSql) & "'"

        ' Keeps an invoice when either the invoice's store or the client's store matches. Single
        ' quotes in the code are doubled so the text stays inside the SQL literal.
        If GLOBALES.filtrarTienda And GLOBALES.codTienda <> "" Then
            strsql = strsql & " AND (facturas.cod_tienda = '" & Replace(GLOBALES.codTienda, "'", "''") & "' OR clientes.cod_tienda = '" & Replace(GLOBALES.codTienda, "'", "''") & "')"
        End If

        ' A codCliente of zero or less leaves out the client filter, so every client's paid
        ' invoices are listed. It is the account number of the customer selected in the list.
        Dim codCliente As Long = If(IdClienteSeleccionado > 0, Val(GLOBALES.oData.ConsultaBD_DataTable("SELECT cta_contable FROM Clientes WHERE id_Cliente = ?", IdClienteSeleccionado).Rows(0)(0).ToString), 0)
        ' Val reads the account text as a number. Text that does not start with digits gives 0,
        ' and the filter is then left out.
        If codCliente > 0 Then strsql = strsql & " AND facturas.cta_cliente = " & codCliente

        ' Newest invoices come first.
        strsql &= " ORDER BY facturas.fecha DESC"

        Dim dttTemp As DataTable
        dttTemp = GLOBALES.oData.ConsultaBD_DataTable(strsql)

        dttTemp.TableName = "CLIENTE_FACTURAS_DEUDAS_PAGADAS"

        ' The grid and bs_Deudas share one table, so a row's position means the same in both.
        grid_Deudas.DataSource = dttTemp
        bs_Deudas.DataSource = dttTemp
    End Sub

    ''' <summary>
    ''' Does nothing unless the assistant program sits in the startup folder.
    ''' </summary>
    Private Sub cmdAsistenteIA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAsistenteIA.Click
        Dim rutapreparacion As String = Application.StartupPath + "\OpenRouterMCPAgenteIA.exe"

        If File.Exists(rutapreparacion) = True Then
            Dim nombreProcesoAIPreparacion As String = "OpenRouterMCPAgenteIA"
            ' Under Mono a process's name is its executable's path.
            Dim procesosExistentes = Process.GetProcesses().Where(Function(p) Path.GetFileNameWithoutExtension(p.ProcessName) = nombreProcesoAIPreparacion)

            ' Ends every running copy before a new one starts. Failures from Kill or WaitForExit
            ' are ignored, for example when the process has already exited.
            For Each proceso In procesosExistentes
                Try
                    proceso.Kill()
                    proceso.WaitForExit()
                Catch ex As Exception
                End Try
                proceso.Dispose()
            Next

            ' Una pequeña pausa extra de seguridad para que Windows libere los recursos del proceso
            Thread.Sleep(2000)

            Dim procesoAsistente = New Process()
            procesoAsistente.StartInfo.FileName = rutapreparacion
            procesoAsistente.Start()
            ' Dispose only releases this Process object, and the started program keeps running.
            procesoAsistente.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the title image shows the running assembly's name in lblDll.
    ''' </summary>
    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        Me.lblDll.Text = Assembly.GetExecutingAssembly.GetName().Name
        Me.lblDll.Visible = True
    End Sub

End Class
