Partial Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClientesConDeuda))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frModificarImporte = New System.Windows.Forms.Panel()
        Me.lblInfoEliminar = New System.Windows.Forms.Label()
        Me.cmdAceptarImporte = New System.Windows.Forms.Button()
        Me.cmdCancelarImporte = New System.Windows.Forms.Button()
        Me.frNuevoImporte = New System.Windows.Forms.Panel()
        Me.txtImporteNuevo = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtPagado = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFactura = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblNomClienteMod = New System.Windows.Forms.Label()
        Me.lblInfoModificar = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frPagos = New System.Windows.Forms.Panel()
        Me.cmdCobro = New System.Windows.Forms.Button()
        Me.txtPendientePago = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridPagos = New System.Windows.Forms.DataGridView()
        Me.fechapago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importePagado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empleadoPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.formaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codempleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Modificar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Reimprimir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frMotivos = New System.Windows.Forms.Panel()
        Me.grid_Motivos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Motivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaMotivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmpleadoMotivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.frDeudas = New System.Windows.Forms.Panel()
        Me.CmdHistoritoDeudasPagadas = New System.Windows.Forms.Button()
        Me.cmdVerTodos = New System.Windows.Forms.Button()
        Me.grid_Deudas = New System.Windows.Forms.DataGridView()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pagado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ct_buscar_n = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.cmdEliminarDeuda = New System.Windows.Forms.Button()
        Me.cmdModificarDeuda = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmdAsistenteIA = New System.Windows.Forms.Button()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.frModificarImporte.SuspendLayout()
        Me.frNuevoImporte.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frPagos.SuspendLayout()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frMotivos.SuspendLayout()
        CType(Me.grid_Motivos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frDeudas.SuspendLayout()
        CType(Me.grid_Deudas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.LocucionVoz1)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Location = New System.Drawing.Point(5, 5)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1104, 103)
        Me.fr_cabecera.TabIndex = 22
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = ""
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = ""
        Me.LocucionVoz1.Location = New System.Drawing.Point(8, 14)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(75, 70)
        Me.LocucionVoz1.TabIndex = 51
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(21, 22)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(23, 24)
        Me.Frame4.TabIndex = 25
        Me.Frame4.Visible = False
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 20
        Me.lbIdiomas.Items.AddRange(New Object() {"es-Español (es-ES)", "en-Inglés (en-US)", "ca-Catalán (ca-ES)", "zh-CN-Chino (zh-CN)", "zh-TW-Chino (zh-TW)", "ru-Ruso (ru-RU)", "it-Italiano (it-IT)"})
        Me.lbIdiomas.Location = New System.Drawing.Point(40, 41)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(168, 180)
        Me.lbIdiomas.TabIndex = 64
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.fr_Zoom4.Location = New System.Drawing.Point(188, 192)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(196, 200)
        Me.fr_Zoom4.TabIndex = 65
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        Me.fr_Zoom4.Visible = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.fr_Zoom3.Location = New System.Drawing.Point(224, 228)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(232, 236)
        Me.fr_Zoom3.TabIndex = 66
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        Me.fr_Zoom3.Visible = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.fr_Zoom2.Location = New System.Drawing.Point(260, 264)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(268, 272)
        Me.fr_Zoom2.TabIndex = 67
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        Me.fr_Zoom2.Visible = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.fr_Zoom1.Location = New System.Drawing.Point(296, 300)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(304, 308)
        Me.fr_Zoom1.TabIndex = 68
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        Me.fr_Zoom1.Visible = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ImagenTitulo.Location = New System.Drawing.Point(332, 336)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(340, 344)
        Me.ImagenTitulo.TabIndex = 48
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Bandera.Location = New System.Drawing.Point(360, 364)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(368, 372)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Bandera.TabIndex = 63
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 50.25!, System.Drawing.FontStyle.Regular)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblTitulo.Location = New System.Drawing.Point(404, 408)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(412, 416)
        Me.lblTitulo.TabIndex = 26
        Me.lblTitulo.Text = "VENTANA"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.frHijo.Controls.Add(Me.lblDll)
        Me.frHijo.Controls.Add(Me.frModificarImporte)
        Me.frHijo.Controls.Add(Me.cmd_Salir)
        Me.frHijo.Controls.Add(Me.frPagos)
        Me.frHijo.Controls.Add(Me.frMotivos)
        Me.frHijo.Controls.Add(Me.frDeudas)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.cmdEliminarDeuda)
        Me.frHijo.Controls.Add(Me.cmdModificarDeuda)
        Me.frHijo.Controls.Add(Me.cmd_Ayuda)
        Me.frHijo.Controls.Add(Me.BotonAyuda1)
        Me.frHijo.Controls.Add(Me.cmdAsistenteIA)
        Me.frHijo.Location = New System.Drawing.Point(436, 440)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(444, 448)
        Me.frHijo.TabIndex = 52
        '
        'frModificarImporte
        '
        Me.frModificarImporte.Controls.Add(Me.lblInfoEliminar)
        Me.frModificarImporte.Controls.Add(Me.cmdAceptarImporte)
        Me.frModificarImporte.Controls.Add(Me.cmdCancelarImporte)
        Me.frModificarImporte.Controls.Add(Me.frNuevoImporte)
        Me.frModificarImporte.Controls.Add(Me.Panel3)
        Me.frModificarImporte.Controls.Add(Me.lblNomClienteMod)
        Me.frModificarImporte.Controls.Add(Me.lblInfoModificar)
        Me.frModificarImporte.Location = New System.Drawing.Point(456, 460)
        Me.frModificarImporte.Name = "frModificarImporte"
        Me.frModificarImporte.Size = New System.Drawing.Size(464, 468)
        Me.frModificarImporte.TabIndex = 60
        Me.frModificarImporte.Visible = False
        '
        'lblInfoEliminar
        '
        Me.lblInfoEliminar.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoEliminar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoEliminar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfoEliminar.Location = New System.Drawing.Point(492, 496)
        Me.lblInfoEliminar.Name = "lblInfoEliminar"
        Me.lblInfoEliminar.Size = New System.Drawing.Size(500, 504)
        Me.lblInfoEliminar.TabIndex = 49
        Me.lblInfoEliminar.Text = "¿Desea eliminar el pago?"
        Me.lblInfoEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoEliminar.Visible = False
        '
        'cmdAceptarImporte
        '
        Me.cmdAceptarImporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAceptarImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarImporte.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarImporte.Image = CType(resources.GetObject("cmdAceptarImporte.Image"), System.Drawing.Image)
        Me.cmdAceptarImporte.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarImporte.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAceptarImporte.Location = New System.Drawing.Point(560, 564)
        Me.cmdAceptarImporte.Name = "cmdAceptarImporte"
        Me.cmdAceptarImporte.Size = New System.Drawing.Size(568, 572)
        Me.cmdAceptarImporte.TabIndex = 38
        Me.cmdAceptarImporte.Text = "Aceptar"
        Me.cmdAceptarImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarImporte.UseVisualStyleBackColor = False
        '
        'cmdCancelarImporte
        '
        Me.cmdCancelarImporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancelarImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarImporte.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarImporte.Image = CType(resources.GetObject("cmdCancelarImporte.Image"), System.Drawing.Image)
        Me.cmdCancelarImporte.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarImporte.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCancelarImporte.Location = New System.Drawing.Point(628, 632)
        Me.cmdCancelarImporte.Name = "cmdCancelarImporte"
        Me.cmdCancelarImporte.Size = New System.Drawing.Size(636, 640)
        Me.cmdCancelarImporte.TabIndex = 39
        Me.cmdCancelarImporte.Text = "Cancelar"
        Me.cmdCancelarImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarImporte.UseVisualStyleBackColor = False
        '
        'frNuevoImporte
        '
        Me.frNuevoImporte.Controls.Add(Me.txtImporteNuevo)
        Me.frNuevoImporte.Location = New System.Drawing.Point(656, 660)
        Me.frNuevoImporte.Name = "frNuevoImporte"
        Me.frNuevoImporte.Size = New System.Drawing.Size(664, 668)
        Me.frNuevoImporte.TabIndex = 48
        '
        'txtImporteNuevo
        '
        Me.txtImporteNuevo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImporteNuevo.Font = New System.Drawing.Font("Times New Roman", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporteNuevo.Location = New System.Drawing.Point(696, 700)
        Me.txtImporteNuevo.MaxLength = 50
        Me.txtImporteNuevo.Name = "txtImporteNuevo"
        Me.txtImporteNuevo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtImporteNuevo.Size = New System.Drawing.Size(712, 716)
        Me.txtImporteNuevo.TabIndex = 40
        Me.txtImporteNuevo.Text = "AAA"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtPagado)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.txtImporte)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.txtFecha)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtFactura)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(724, 728)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(732, 736)
        Me.Panel3.TabIndex = 24
        '
        'txtPagado
        '
        Me.txtPagado.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPagado.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPagado.Location = New System.Drawing.Point(752, 756)
        Me.txtPagado.MaxLength = 760
        Me.txtPagado.Name = "txtPagado"
        Me.txtPagado.ReadOnly = True
        Me.txtPagado.Size = New System.Drawing.Size(768, 772)
        Me.txtPagado.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label9.Location = New System.Drawing.Point(792, 796)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(800, 804)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "PAGADO"
        '
        'txtImporte
        '
        Me.txtImporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImporte.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtImporte.Location = New System.Drawing.Point(820, 824)
        Me.txtImporte.MaxLength = 828
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.ReadOnly = True
        Me.txtImporte.Size = New System.Drawing.Size(836, 840)
        Me.txtImporte.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label8.Location = New System.Drawing.Point(860, 864)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(868, 872)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "IMPORTE"
        '
        'txtFecha
        '
        Me.txtFecha.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFecha.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtFecha.Location = New System.Drawing.Point(888, 892)
        Me.txtFecha.MaxLength = 896
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.ReadOnly = True
        Me.txtFecha.Size = New System.Drawing.Size(904, 908)
        Me.txtFecha.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label7.Location = New System.Drawing.Point(928, 932)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(936, 940)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "FECHA"
        '
        'txtFactura
        '
        Me.txtFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFactura.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtFactura.Location = New System.Drawing.Point(956, 960)
        Me.txtFactura.MaxLength = 964
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.ReadOnly = True
        Me.txtFactura.Size = New System.Drawing.Size(972, 976)
        Me.txtFactura.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label6.Location = New System.Drawing.Point(996, 1000)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1004, 1008)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "FACTURA"
        '
        'lblNomClienteMod
        '
        Me.lblNomClienteMod.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.lblNomClienteMod.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomClienteMod.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblNomClienteMod.Location = New System.Drawing.Point(1028, 1032)
        Me.lblNomClienteMod.Name = "lblNomClienteMod"
        Me.lblNomClienteMod.Size = New System.Drawing.Size(1036, 1040)
        Me.lblNomClienteMod.TabIndex = 17
        Me.lblNomClienteMod.Text = "NOMBRE CLIENTE"
        Me.lblNomClienteMod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoModificar
        '
        Me.lblInfoModificar.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoModificar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoModificar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfoModificar.Location = New System.Drawing.Point(1064, 1068)
        Me.lblInfoModificar.Name = "lblInfoModificar"
        Me.lblInfoModificar.Size = New System.Drawing.Size(1072, 1076)
        Me.lblInfoModificar.TabIndex = 16
        Me.lblInfoModificar.Text = "Modificar el importe a pagar de la deuda del cliente"
        Me.lblInfoModificar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmd_Salir.Location = New System.Drawing.Point(1128, 1136)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(1136, 1144)
        Me.cmd_Salir.TabIndex = 42
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frPagos
        '
        Me.frPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.frPagos.Controls.Add(Me.cmdCobro)
        Me.frPagos.Controls.Add(Me.txtPendientePago)
        Me.frPagos.Controls.Add(Me.Label2)
        Me.frPagos.Controls.Add(Me.gridPagos)
        Me.frPagos.Controls.Add(Me.Label1)
        Me.frPagos.Location = New System.Drawing.Point(1168, 1176)
        Me.frPagos.Name = "frPagos"
        Me.frPagos.Size = New System.Drawing.Size(1176, 1184)
        Me.frPagos.TabIndex = 61
        Me.frPagos.Visible = False
        '
        'cmdCobro
        '
        Me.cmdCobro.BackColor = System.Drawing.Color.White
        Me.cmdCobro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCobro.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCobro.Image = CType(resources.GetObject("cmdCobro.Image"), System.Drawing.Image)
        Me.cmdCobro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCobro.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCobro.Location = New System.Drawing.Point(1220, 1228)
        Me.cmdCobro.Name = "cmdCobro"
        Me.cmdCobro.Size = New System.Drawing.Size(1236, 1244)
        Me.cmdCobro.TabIndex = 55
        Me.cmdCobro.Text = "COBRAR"
        Me.cmdCobro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCobro.UseVisualStyleBackColor = False
        '
        'txtPendientePago
        '
        Me.txtPendientePago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPendientePago.Font = New System.Drawing.Font("Times New Roman", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPendientePago.Location = New System.Drawing.Point(1268, 1272)
        Me.txtPendientePago.MaxLength = 1276
        Me.txtPendientePago.Name = "txtPendientePago"
        Me.txtPendientePago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtPendientePago.Size = New System.Drawing.Size(1292, 1288)
        Me.txtPendientePago.TabIndex = 49
        Me.txtPendientePago.Text = "AAA"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label2.Location = New System.Drawing.Point(1316, 1320)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1332, 1328)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Pendiente de pago"
        '
        'gridPagos
        '
        Me.gridPagos.AllowUserToAddRows = False
        Me.gridPagos.AllowUserToDeleteRows = False
        Me.gridPagos.AllowUserToOrderColumns = True
        Me.gridPagos.AllowUserToResizeColumns = False
        Me.gridPagos.AllowUserToResizeRows = False
        Me.gridPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridPagos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fechapago, Me.importePagado, Me.empleadoPago, Me.formaPago, Me.codempleado, Me.num_pago, Me.Modificar, Me.Eliminar, Me.Reimprimir})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.DefaultCellStyle = DataGridViewCellStyle1
        Me.gridPagos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridPagos.Location = New System.Drawing.Point(1428, 1432)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.ReadOnly = True
        Me.gridPagos.RowHeadersVisible = False
        Me.gridPagos.RowTemplate.Height = 1444
        Me.gridPagos.Size = New System.Drawing.Size(1448, 1452)
        Me.gridPagos.TabIndex = 53
        '
        'fechapago
        '
        Me.fechapago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechapago.DataPropertyName = "FECHA_TEXT"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.Format = "G"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.fechapago.DefaultCellStyle = DataGridViewCellStyle2
        Me.fechapago.FillWeight = 1484.0!
        Me.fechapago.HeaderText = "Fecha"
        Me.fechapago.Name = "fechapago"
        Me.fechapago.ReadOnly = True
        '
        'importePagado
        '
        Me.importePagado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importePagado.DataPropertyName = "MONTANTE_TEXT"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.importePagado.DefaultCellStyle = DataGridViewCellStyle3
        Me.importePagado.HeaderText = "Cantidad pagada"
        Me.importePagado.Name = "importePagado"
        Me.importePagado.ReadOnly = True
        '
        'empleadoPago
        '
        Me.empleadoPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.empleadoPago.DataPropertyName = "NOM_EMPLEADO_COBRO"
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.empleadoPago.DefaultCellStyle = DataGridViewCellStyle4
        Me.empleadoPago.FillWeight = 1524.0!
        Me.empleadoPago.HeaderText = "Empleado"
        Me.empleadoPago.Name = "NOM_EMPLEADO_COBRO"
        Me.empleadoPago.ReadOnly = True
        '
        'formaPago
        '
        Me.formaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.formaPago.DataPropertyName = "FORMA_PAGO"
        DataGridViewCellStyle5.Format = "G"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.formaPago.DefaultCellStyle = DataGridViewCellStyle5
        Me.formaPago.FillWeight = 1536.0!
        Me.formaPago.HeaderText = "Forma pago"
        Me.formaPago.Name = "formaPago"
        Me.formaPago.ReadOnly = True
        '
        'codempleado
        '
        Me.codempleado.DataPropertyName = "COD_EMPLEADO"
        Me.codempleado.HeaderText = "codempleado"
        Me.codempleado.Name = "codempleado"
        Me.codempleado.ReadOnly = True
        Me.codempleado.Visible = False
        '
        'num_pago
        '
        Me.num_pago.DataPropertyName = "SECUENCIA"
        Me.num_pago.HeaderText = "SECUENCIA"
        Me.num_pago.Name = "SECUENCIA"
        Me.num_pago.ReadOnly = True
        Me.num_pago.Visible = False
        '
        'Modificar
        '
        Me.Modificar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Modificar.FillWeight = 1564.0!
        Me.Modificar.HeaderText = "Modificar"
        Me.Modificar.Image = CType(resources.GetObject("Modificar.Image"), System.Drawing.Image)
        Me.Modificar.Name = "Modificar"
        Me.Modificar.ReadOnly = True
        Me.Modificar.Width = 1572
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Eliminar.HeaderText = "Eliminar"
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        Me.Eliminar.Width = 1584
        '
        'Reimprimir
        '
        Me.Reimprimir.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Reimprimir.FillWeight = 1592.0!
        Me.Reimprimir.HeaderText = "Reimprimir"
        Me.Reimprimir.Image = CType(resources.GetObject("Reimprimir.Image"), System.Drawing.Image)
        Me.Reimprimir.Name = "Reimprimir"
        Me.Reimprimir.ReadOnly = True
        Me.Reimprimir.Width = 1600
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label1.Location = New System.Drawing.Point(1624, 1628)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1632, 1636)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "PAGOS REALIZADOS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frMotivos
        '
        Me.frMotivos.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.frMotivos.Controls.Add(Me.grid_Motivos)
        Me.frMotivos.Controls.Add(Me.lblNomCliente)
        Me.frMotivos.Location = New System.Drawing.Point(1660, 1664)
        Me.frMotivos.Name = "frMotivos"
        Me.frMotivos.Size = New System.Drawing.Size(1668, 1672)
        Me.frMotivos.TabIndex = 63
        Me.frMotivos.Visible = False
        '
        'grid_Motivos
        '
        Me.grid_Motivos.AllowUserToAddRows = False
        Me.grid_Motivos.AllowUserToDeleteRows = False
        Me.grid_Motivos.AllowUserToOrderColumns = True
        Me.grid_Motivos.AllowUserToResizeColumns = False
        Me.grid_Motivos.AllowUserToResizeRows = False
        Me.grid_Motivos.BackgroundColor = System.Drawing.Color.White
        Me.grid_Motivos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_Motivos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Motivos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Motivo, Me.fechaMotivo, Me.EmpleadoMotivo})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Motivos.DefaultCellStyle = DataGridViewCellStyle6
        Me.grid_Motivos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Motivos.Location = New System.Drawing.Point(1756, 1760)
        Me.grid_Motivos.Name = "grid_Motivos"
        Me.grid_Motivos.ReadOnly = True
        Me.grid_Motivos.RowHeadersVisible = False
        Me.grid_Motivos.Size = New System.Drawing.Size(1772, 1776)
        Me.grid_Motivos.TabIndex = 6
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "RN"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nº"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'Motivo
        '
        Me.Motivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Motivo.DataPropertyName = "MOTIVO"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Motivo.DefaultCellStyle = DataGridViewCellStyle8
        Me.Motivo.FillWeight = 1816.0!
        Me.Motivo.HeaderText = "MOTIVO"
        Me.Motivo.Name = "MOTIVO"
        Me.Motivo.ReadOnly = True
        '
        'fechaMotivo
        '
        Me.fechaMotivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaMotivo.DataPropertyName = "FECHA_TEXT"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Format = "G"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.fechaMotivo.DefaultCellStyle = DataGridViewCellStyle9
        Me.fechaMotivo.HeaderText = "Fecha"
        Me.fechaMotivo.Name = "fechaMotivo"
        Me.fechaMotivo.ReadOnly = True
        '
        'EmpleadoMotivo
        '
        Me.EmpleadoMotivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EmpleadoMotivo.DataPropertyName = "Empleado"
        DataGridViewCellStyle10.Format = "G"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.EmpleadoMotivo.DefaultCellStyle = DataGridViewCellStyle10
        Me.EmpleadoMotivo.FillWeight = 1840.0!
        Me.EmpleadoMotivo.HeaderText = "Empleado"
        Me.EmpleadoMotivo.Name = "EmpleadoMotivo"
        Me.EmpleadoMotivo.ReadOnly = True
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblNomCliente.Location = New System.Drawing.Point(1868, 1872)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(1876, 1880)
        Me.lblNomCliente.TabIndex = 48
        Me.lblNomCliente.Text = "ANA MARTÍN GIL"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frDeudas
        '
        Me.frDeudas.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frDeudas.Controls.Add(Me.CmdHistoritoDeudasPagadas)
        Me.frDeudas.Controls.Add(Me.cmdVerTodos)
        Me.frDeudas.Controls.Add(Me.grid_Deudas)
        Me.frDeudas.Controls.Add(Me.ct_buscar_n)
        Me.frDeudas.Controls.Add(Me.Label4)
        Me.frDeudas.Controls.Add(Me.Label24)
        Me.frDeudas.Location = New System.Drawing.Point(1892, 1896)
        Me.frDeudas.Name = "frDeudas"
        Me.frDeudas.Padding = New System.Windows.Forms.Padding(1900)
        Me.frDeudas.Size = New System.Drawing.Size(1904, 1908)
        Me.frDeudas.TabIndex = 51
        '
        'CmdHistoritoDeudasPagadas
        '
        Me.CmdHistoritoDeudasPagadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.CmdHistoritoDeudasPagadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdHistoritoDeudasPagadas.Image = CType(resources.GetObject("CmdHistoritoDeudasPagadas.Image"), System.Drawing.Image)
        Me.CmdHistoritoDeudasPagadas.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.CmdHistoritoDeudasPagadas.Location = New System.Drawing.Point(1936, 1940)
        Me.CmdHistoritoDeudasPagadas.Name = "CmdHistoritoDeudasPagadas"
        Me.CmdHistoritoDeudasPagadas.Size = New System.Drawing.Size(1944, 1948)
        Me.CmdHistoritoDeudasPagadas.TabIndex = 48
        Me.CmdHistoritoDeudasPagadas.Text = "Ver histórico deudas"
        Me.CmdHistoritoDeudasPagadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CmdHistoritoDeudasPagadas.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.CmdHistoritoDeudasPagadas.UseVisualStyleBackColor = False
        '
        'cmdVerTodos
        '
        Me.cmdVerTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cmdVerTodos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVerTodos.Image = CType(resources.GetObject("cmdVerTodos.Image"), System.Drawing.Image)
        Me.cmdVerTodos.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdVerTodos.Location = New System.Drawing.Point(1988, 1992)
        Me.cmdVerTodos.Name = "cmdVerTodos"
        Me.cmdVerTodos.Size = New System.Drawing.Size(1996, 2000)
        Me.cmdVerTodos.TabIndex = 49
        Me.cmdVerTodos.Text = "Ver deudas"
        Me.cmdVerTodos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdVerTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdVerTodos.UseVisualStyleBackColor = False
        '
        'grid_Deudas
        '
        Me.grid_Deudas.AllowUserToAddRows = False
        Me.grid_Deudas.AllowUserToDeleteRows = False
        Me.grid_Deudas.AllowUserToOrderColumns = True
        Me.grid_Deudas.AllowUserToResizeColumns = False
        Me.grid_Deudas.AllowUserToResizeRows = False
        Me.grid_Deudas.BackgroundColor = System.Drawing.Color.White
        Me.grid_Deudas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_Deudas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Deudas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.nomCliente, Me.fecha, Me.importe, Me.Pagado, Me.codCliente, Me.numPago, Me.Enviar})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Deudas.DefaultCellStyle = DataGridViewCellStyle11
        Me.grid_Deudas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Deudas.Location = New System.Drawing.Point(2108, 2112)
        Me.grid_Deudas.Name = "grid_Deudas"
        Me.grid_Deudas.ReadOnly = True
        Me.grid_Deudas.RowHeadersVisible = False
        Me.grid_Deudas.Size = New System.Drawing.Size(2124, 2128)
        Me.grid_Deudas.TabIndex = 45
        '
        'Numero
        '
        Me.Numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Numero.DataPropertyName = "RN"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Numero.DefaultCellStyle = DataGridViewCellStyle12
        Me.Numero.HeaderText = "Nº"
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        '
        'nomCliente
        '
        Me.nomCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomCliente.DataPropertyName = "NOM_CLIENTE"
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.NullValue = ""
        Me.nomCliente.DefaultCellStyle = DataGridViewCellStyle13
        Me.nomCliente.FillWeight = 2168.0!
        Me.nomCliente.HeaderText = "Cliente"
        Me.nomCliente.Name = "NOM_CLIENTE"
        Me.nomCliente.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fecha.DataPropertyName = "FECHA_TEXT"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Format = "G"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.fecha.DefaultCellStyle = DataGridViewCellStyle14
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "FECHA_TEXT"
        Me.fecha.ReadOnly = True
        '
        'importe
        '
        Me.importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importe.DataPropertyName = "IMPORTE_TEXT"
        DataGridViewCellStyle15.Format = "G"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.importe.DefaultCellStyle = DataGridViewCellStyle15
        Me.importe.HeaderText = "IMPORTE_TEXT"
        Me.importe.Name = "MONTANTE_TEXT"
        Me.importe.ReadOnly = True
        '
        'Pagado
        '
        Me.Pagado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pagado.DataPropertyName = "PAGADO_TEXT"
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.Format = "G"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.Pagado.DefaultCellStyle = DataGridViewCellStyle16
        Me.Pagado.HeaderText = "Pagado"
        Me.Pagado.Name = "Pagado"
        Me.Pagado.ReadOnly = True
        '
        'codCliente
        '
        Me.codCliente.DataPropertyName = "COD_CLIENTE"
        Me.codCliente.HeaderText = "COD_CLIENTE"
        Me.codCliente.Name = "codCliente"
        Me.codCliente.ReadOnly = True
        Me.codCliente.Visible = False
        '
        'numPago
        '
        Me.numPago.DataPropertyName = "NUMERO_PAGO"
        Me.numPago.HeaderText = "NUMERO_PAGO"
        Me.numPago.Name = "numPago"
        Me.numPago.ReadOnly = True
        Me.numPago.Visible = False
        '
        'Enviar
        '
        Me.Enviar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Enviar.HeaderText = "Enviar"
        Me.Enviar.Image = CType(resources.GetObject("Enviar.Image"), System.Drawing.Image)
        Me.Enviar.Name = "Enviar"
        Me.Enviar.ReadOnly = True
        Me.Enviar.Width = 2244
        '
        'ct_buscar_n
        '
        Me.ct_buscar_n.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ct_buscar_n.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.ct_buscar_n.Location = New System.Drawing.Point(2256, 2260)
        Me.ct_buscar_n.MaxLength = 2264
        Me.ct_buscar_n.Name = "ct_buscar_n"
        Me.ct_buscar_n.Size = New System.Drawing.Size(2268, 2272)
        Me.ct_buscar_n.TabIndex = 43
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label4.Location = New System.Drawing.Point(2292, 2296)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2300, 2304)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "BUSCAR POR NOMBRE, DNI O TELÉFONO:"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label24.Location = New System.Drawing.Point(2332, 2336)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(2340, 2344)
        Me.Label24.TabIndex = 45
        Me.Label24.Text = "MÁS DEUDAS:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(2356, 2360)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(2364, 2368)
        Me.fr_SeparacionH1.TabIndex = 56
        '
        'cmdEliminarDeuda
        '
        Me.cmdEliminarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEliminarDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminarDeuda.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminarDeuda.Image = CType(resources.GetObject("cmdEliminarDeuda.Image"), System.Drawing.Image)
        Me.cmdEliminarDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEliminarDeuda.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdEliminarDeuda.Location = New System.Drawing.Point(2416, 2420)
        Me.cmdEliminarDeuda.Name = "cmdEliminarDeuda"
        Me.cmdEliminarDeuda.Size = New System.Drawing.Size(2424, 2428)
        Me.cmdEliminarDeuda.TabIndex = 57
        Me.cmdEliminarDeuda.Text = "ELIMINAR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DEUDA"
        Me.cmdEliminarDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEliminarDeuda.UseVisualStyleBackColor = False
        Me.cmdEliminarDeuda.Visible = False
        '
        'cmdModificarDeuda
        '
        Me.cmdModificarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdModificarDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModificarDeuda.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModificarDeuda.Image = CType(resources.GetObject("cmdModificarDeuda.Image"), System.Drawing.Image)
        Me.cmdModificarDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModificarDeuda.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdModificarDeuda.Location = New System.Drawing.Point(2488, 2492)
        Me.cmdModificarDeuda.Name = "cmdModificarDeuda"
        Me.cmdModificarDeuda.Size = New System.Drawing.Size(2496, 2500)
        Me.cmdModificarDeuda.TabIndex = 58
        Me.cmdModificarDeuda.Text = "Modificar el importe a pagar de la deuda del cliente"
        Me.cmdModificarDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdModificarDeuda.UseVisualStyleBackColor = False
        Me.cmdModificarDeuda.Visible = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmd_Ayuda.Location = New System.Drawing.Point(2556, 2560)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(2564, 2568)
        Me.cmd_Ayuda.TabIndex = 3
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(2588, 2592)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(2596, 2600)
        Me.BotonAyuda1.TabIndex = 59
        Me.BotonAyuda1.WebAyuda = "https://ayuda.example/clientes/clientes-con-deudas-restaurante"
        '
        'cmdAsistenteIA
        '
        Me.cmdAsistenteIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAsistenteIA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAsistenteIA.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAsistenteIA.Image = CType(resources.GetObject("cmdAsistenteIA.Image"), System.Drawing.Image)
        Me.cmdAsistenteIA.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAsistenteIA.Location = New System.Drawing.Point(2644, 2648)
        Me.cmdAsistenteIA.Name = "cmdAsistenteIA"
        Me.cmdAsistenteIA.Size = New System.Drawing.Size(2652, 2656)
        Me.cmdAsistenteIA.TabIndex = 60
        Me.cmdAsistenteIA.Text = "Asistente IA"
        Me.cmdAsistenteIA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAsistenteIA.UseVisualStyleBackColor = False
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(2680, 2684)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(2688, 2692)
        Me.LblInfo_Zoom2.TabIndex = 40
        Me.LblInfo_Zoom2.Text = "-=:[ Zoom: 75% ]:=-"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfo_bandera.Location = New System.Drawing.Point(2716, 2720)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(2724, 2728)
        Me.lblInfo_bandera.TabIndex = 49
        Me.lblInfo_bandera.Text = "Changer idioma"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(2748, 2752)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(2756, 2760)
        Me.LblInfo_Zoom1.TabIndex = 41
        Me.LblInfo_Zoom1.Text = "-=:[ Zoom: 25% ]:=-"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(2784, 2788)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(2792, 2796)
        Me.LblInfo_Zoom4.TabIndex = 44
        Me.LblInfo_Zoom4.Text = "-=:[ Zoom: 90% ]:=-"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(2820, 2824)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(2828, 2832)
        Me.LblInfo_Zoom3.TabIndex = 40
        Me.LblInfo_Zoom3.Text = "-=:[ Zoom: 50% ]:=-"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom3.Visible = False
        '
        'lblDll
        '
        Me.lblDll.AutoSize = True
        Me.lblDll.Font = New System.Drawing.Font("Arial", 25.0!)
        Me.lblDll.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblDll.Location = New System.Drawing.Point(2860, 2864)
        Me.lblDll.Name = "lblDll"
        Me.lblDll.Size = New System.Drawing.Size(2868, 2872)
        Me.lblDll.TabIndex = 61
        Me.lblDll.Text = "lblDll"
        Me.lblDll.Visible = False
        '
        'frmClientesConDeuda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(2884.0!, 114.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2896, 2900)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(2904, 2908)
        Me.Name = "frmClientesConDeuda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VENTANA"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.frModificarImporte.ResumeLayout(False)
        Me.frNuevoImporte.ResumeLayout(False)
        Me.frNuevoImporte.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frPagos.ResumeLayout(False)
        Me.frPagos.PerformLayout()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frMotivos.ResumeLayout(False)
        CType(Me.grid_Motivos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frDeudas.ResumeLayout(False)
        Me.frDeudas.PerformLayout()
        CType(Me.grid_Deudas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
