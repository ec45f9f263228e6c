' Resize and zoom, colours, language, help, assistant and library name.
Public Class VentanaTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()

    Public Sub Dispose() Implements IDisposable.Dispose
        a.Dispose()
    End Sub

    Private Shared Sub Pulsar(ByVal f As frmClientesConDeuda, ByVal manejador As String)
        ' A handler is invoked by name, with the form itself as sender.
        Ayudantes.Llamar(f, manejador, f, EventArgs.Empty)
    End Sub

    ' Waits for what a started program does: up to five seconds for the condition.
    Private Shared Sub Esperar(ByVal condicion As Func(Of Boolean))
        ' Fifty tries 100 ms apart give up to five seconds; on timeout it returns silently and the
        ' following assertion reports the failure.
        For i = 1 To 50
            If condicion() Then Return
            Threading.Thread.Sleep(100)
        Next
    End Sub

    Private Shared Function Ejecutable(ByVal ruta As String, ByVal texto As String) As String
        ' The script gets a shebang and is made executable, waiting for chmod to finish, so it
        ' runs like any program found on PATH.
        IO.File.WriteAllText(ruta, "#!/bin/sh" & vbLf & texto & vbLf)
        Shell("chmod +x " & ruta, AppWinStyle.Hide, True)
        Return ruta
    End Function

    <Fact>
    Public Sub Alejar_encoge_la_pantalla_y_maximizar_la_agranda()
        ' Without a window manager a shown window is not maximized: this screen is loaded unshown.
        Dim f = a.Crear()
        a.Pantalla = f
        ' CreateHandle and OnLoad run the load code on a screen that is never shown.
        Ayudantes.Llamar(f, "CreateHandle")
        Ayudantes.Llamar(f, "OnLoad", EventArgs.Empty)
        Dim ancho = f.Width, alto = f.grid_Deudas.Height
        Pulsar(f, "fr_Zoom1_Click")
        ' Zooming out scales the width to 75%, so a width of 1000 becomes 750.
        Assert.Equal(CInt(ancho * 0.75), f.Width)
        Dim reducido = f.grid_Deudas.Height
        ' A maximize as the window manager makes it: the state, then the size.
        f.WindowState = FormWindowState.Maximized
        ' Dividing the height by 0.75 undoes the zoom, and the grid comes back to within a pixel
        ' of its first height because of rounding in the two scalings.
        f.Size = New Drawing.Size(ancho, CInt(f.Height / 0.75))
        Assert.Equal(ancho, f.Width)
        Assert.True(f.grid_Deudas.Height > reducido)
        Assert.InRange(f.grid_Deudas.Height, alto - 1, alto + 1)
    End Sub

    <Fact>
    Public Sub Redimensionar_escala_posiciones_tamaños_y_letra_una_vez()
        Dim f = a.Abrir()
        Dim grid = f.grid_Deudas.Bounds, letra = f.lblTitulo.Font.Size, alto = f.Height
        Pulsar(f, "frmClientesConDeuda_ResizeBegin")
        f.Width \= 2
        ' Between ResizeBegin and ResizeEnd the width is halved, which halves the grid's left and
        ' width and the title font; top and height stay because the form height did not change.
        Pulsar(f, "frmClientesConDeuda_ResizeEnd")
        Assert.Equal(alto, f.Height)
        Assert.Equal(New Drawing.Rectangle(CInt(grid.Left / 2), grid.Top, CInt(grid.Width / 2), grid.Height), f.grid_Deudas.Bounds)
        Assert.Equal(letra / 2, f.lblTitulo.Font.Size, 1)
    End Sub

    <Fact>
    Public Sub El_boton_de_color_pasa_al_esquema_siguiente_y_lo_guarda()
        Dim f = a.Abrir()
        Dim colores As New List(Of Drawing.Color) From {f.BackColor}
        For i = 1 To 2
            Pulsar(f, "fr_Zoom2_Click")
            colores.Add(f.BackColor)
        Next
        ' Each click moves to the next scheme, so the start and two clicks give three distinct
        ' colours.
        Assert.Equal(3, colores.Distinct().Count())
        Pulsar(f, "cmd_Salir_Click")
        ' A screen opened after exiting starts with the last colour, which shows the choice is
        ' saved.
        Assert.Equal(colores(2), a.Abrir().BackColor)
    End Sub

    <Fact>
    Public Sub En_otro_idioma_pone_los_textos_de_ese_idioma()
        ' Two languages give texts for the same control, and the screen must take the English one.
        a.Datos("INSERT INTO Traducciones (Formulario, Idioma, Control, Texto) VALUES ('frmClientesConDeuda', 'English', 'lblTitulo', 'CUSTOMERS'), ('frmClientesConDeuda', 'Catala', 'lblTitulo', 'CLIENTS')")
        DirIdioma = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Idiomas", "English")
        Assert.Equal("CUSTOMERS", a.Abrir("English").lblTitulo.Text)
    End Sub

    <Fact>
    Public Sub La_ayuda_da_su_fichero_y_su_direccion_al_abridor()
        Dim abiertos = IO.Path.Combine(a.Carpeta, "abiertos")
        ' This xdg-open is put first on PATH and appends every argument it receives to a file,
        ' recording what each help button opens.
        Ejecutable(IO.Path.Combine(a.Carpeta, "xdg-open"), "echo ""$1"" >> " & abiertos)
        Dim ruta = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", a.Carpeta & ":" & ruta)
        Dim f = a.Abrir()
        Try
            Pulsar(f, "cmd_Ayuda_Click")
            ' Waiting for the first line before the second click keeps the two lines in click
            ' order.
            Esperar(Function() IO.File.Exists(abiertos))
            Ayudantes.Llamar(f.BotonAyuda1, "OnClick", EventArgs.Empty)
            Esperar(Function() IO.File.ReadAllLines(abiertos).Length = 2)
        Finally
            ' PATH is process-wide, so it is restored even if a step fails.
            Environment.SetEnvironmentVariable("PATH", ruta)
        End Try
        Assert.Equal({Application.StartupPath & "/Ayuda/HTML/ventana.html", f.BotonAyuda1.WebAyuda}, IO.File.ReadAllLines(abiertos))
    End Sub

    <Fact>
    Public Sub El_asistente_arranca_y_termina_la_copia_anterior()
        ' The agent: a script that becomes a long wait in a program of the agent's name.
        Dim agente = IO.Path.Combine(a.Carpeta, "OpenRouterMCPAgenteIA")
        ' The copied sleep carries the agent's name, and the script execs it so the running
        ' process has that name and lasts 60 seconds.
        IO.File.Copy("/bin/sleep", agente)
        Dim exe = Ejecutable(IO.Path.Combine(Application.StartupPath, "OpenRouterMCPAgenteIA.exe"), "exec " & agente & " 60")
        Dim copias = Function() Process.GetProcesses().Where(Function(p) p.ProcessName = agente).ToList()
        Dim f = a.Abrir()
        Try
            Pulsar(f, "cmdAsistenteIA_Click")
            Esperar(Function() copias().Count = 1)
            Dim primera = copias().Single().Id
            Pulsar(f, "cmdAsistenteIA_Click")
            ' The second click must end the first copy and start another: still one process, with
            ' a different Id.
            Esperar(Function() copias().Count = 1 AndAlso copias()(0).Id <> primera)
            Assert.NotEqual(primera, copias().Single().Id)
        Finally
            IO.File.Delete(exe)
            ' Any copy still running is killed and the script is deleted so no process outlives
            ' the test.
            For Each p In copias()
                p.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub La_imagen_del_titulo_muestra_el_nombre_de_la_libreria()
        Dim f = a.Abrir()
        Pulsar(f, "ImagenTitulo_Click")
        ' Clicking the title image shows the library's name in lblDll.
        Assert.Equal("ClientesConDeuda", f.lblDll.Text)
    End Sub
End Class
