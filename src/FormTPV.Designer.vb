Partial Class FormTPV
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBanca = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDireccionBanca = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNombreUsuario = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblip = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblHoraFechaS = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblNCaja = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCaja = New System.Windows.Forms.Button()
        Me.lblcaja = New System.Windows.Forms.Label()
        Me.cmdSync = New System.Windows.Forms.Button()
        Me.lblCloud = New System.Windows.Forms.Label()
        Me.cmdReportes = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdUsuario = New System.Windows.Forms.Button()
        Me.lblUsuarios = New System.Windows.Forms.Label()
        Me.CmdConfigBanca = New System.Windows.Forms.Button()
        Me.lblConfig = New System.Windows.Forms.Label()
        Me.cmdConfigDB = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdConfig = New System.Windows.Forms.Button()
        Me.lblConfigRed = New System.Windows.Forms.Label()
        Me.cmdPuertoSerie = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.lblSalir = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkVerLog = New System.Windows.Forms.CheckBox()
        Me.ChkContadores = New System.Windows.Forms.CheckBox()
        Me.cmdLog = New System.Windows.Forms.Button()
        Me.GrupoSuperUsuario = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtIp = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPuerto = New System.Windows.Forms.TextBox()
        Me.btnConectar = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDatos = New System.Windows.Forms.TextBox()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.txtBusqueda = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.rtLog = New System.Windows.Forms.RichTextBox()
        Me.PanelLog = New System.Windows.Forms.Panel()
        Me.RichTextLog = New System.Windows.Forms.RichTextBox()
        Me.RichTextTicket = New System.Windows.Forms.RichTextBox()
        Me.FlotMenuMaquina = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuItmVentas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPagar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContadores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHabilitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItmDeshabilitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJackpot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecaudar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TicketCajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItmPropiedades = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarraEstado = New System.Windows.Forms.StatusStrip()
        Me.ToolStripServidorEstado = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BarraProgreso = New System.Windows.Forms.ToolStripProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSondeo = New System.Windows.Forms.Timer(Me.components)
        Me.Serial = New System.IO.Ports.SerialPort(Me.components)
        Me.bgComprobarConectadas = New System.ComponentModel.BackgroundWorker()
        Me.HiloComprobarConexion = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GrupoSuperUsuario.SuspendLayout()
        Me.PanelLog.SuspendLayout()
        Me.FlotMenuMaquina.SuspendLayout()
        Me.BarraEstado.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblBanca)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblDireccionBanca)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblUsuario)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblNombreUsuario)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblip)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblFecha)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblHora)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblHoraFechaS)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblNCaja)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(730, 150)
        Me.GroupBox1.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(10, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.Text = "Punto de Venta"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.Text = "Banca:"
        '
        'lblBanca
        '
        Me.lblBanca.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBanca.Location = New System.Drawing.Point(85, 45)
        Me.lblBanca.Name = "lblBanca"
        Me.lblBanca.Size = New System.Drawing.Size(260, 16)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.Text = "Dirección:"
        '
        'lblDireccionBanca
        '
        Me.lblDireccionBanca.Location = New System.Drawing.Point(85, 65)
        Me.lblDireccionBanca.Name = "lblDireccionBanca"
        Me.lblDireccionBanca.Size = New System.Drawing.Size(260, 16)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.Text = "Usuario:"
        '
        'lblUsuario
        '
        Me.lblUsuario.Location = New System.Drawing.Point(85, 85)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(260, 16)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.Text = "Nombre:"
        '
        'lblNombreUsuario
        '
        Me.lblNombreUsuario.Location = New System.Drawing.Point(85, 105)
        Me.lblNombreUsuario.Name = "lblNombreUsuario"
        Me.lblNombreUsuario.Size = New System.Drawing.Size(260, 16)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 16)
        Me.Label13.Text = "IP:"
        '
        'lblip
        '
        Me.lblip.Location = New System.Drawing.Point(85, 125)
        Me.lblip.Name = "lblip"
        Me.lblip.Size = New System.Drawing.Size(260, 16)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(360, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.Text = "Fecha:"
        '
        'lblFecha
        '
        Me.lblFecha.Location = New System.Drawing.Point(465, 45)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(250, 16)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(360, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.Text = "Hora:"
        '
        'lblHora
        '
        Me.lblHora.Location = New System.Drawing.Point(465, 65)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(250, 16)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(360, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 16)
        Me.Label14.Text = "Hora servidor:"
        '
        'lblHoraFechaS
        '
        Me.lblHoraFechaS.Location = New System.Drawing.Point(465, 85)
        Me.lblHoraFechaS.Name = "lblHoraFechaS"
        Me.lblHoraFechaS.Size = New System.Drawing.Size(250, 16)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(360, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.Text = "Caja:"
        '
        'lblNCaja
        '
        Me.lblNCaja.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblNCaja.ForeColor = System.Drawing.Color.Red
        Me.lblNCaja.Location = New System.Drawing.Point(465, 105)
        Me.lblNCaja.Name = "lblNCaja"
        Me.lblNCaja.Size = New System.Drawing.Size(250, 16)
        Me.lblNCaja.Text = "Caja Cerrada"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(360, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.Text = "Total:"
        '
        'txtTotal
        '
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtTotal.Location = New System.Drawing.Point(465, 122)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(150, 20)
        Me.txtTotal.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCaja)
        Me.Panel1.Controls.Add(Me.lblcaja)
        Me.Panel1.Controls.Add(Me.cmdSync)
        Me.Panel1.Controls.Add(Me.lblCloud)
        Me.Panel1.Controls.Add(Me.cmdReportes)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.cmdUsuario)
        Me.Panel1.Controls.Add(Me.lblUsuarios)
        Me.Panel1.Controls.Add(Me.CmdConfigBanca)
        Me.Panel1.Controls.Add(Me.lblConfig)
        Me.Panel1.Controls.Add(Me.cmdConfigDB)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.cmdConfig)
        Me.Panel1.Controls.Add(Me.lblConfigRed)
        Me.Panel1.Controls.Add(Me.cmdPuertoSerie)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.cmdSalir)
        Me.Panel1.Controls.Add(Me.lblSalir)
        Me.Panel1.Location = New System.Drawing.Point(12, 165)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(730, 125)
        '
        'cmdCaja
        '
        Me.cmdCaja.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdCaja.Location = New System.Drawing.Point(5, 5)
        Me.cmdCaja.Name = "cmdCaja"
        Me.cmdCaja.Size = New System.Drawing.Size(74, 74)
        Me.cmdCaja.TabIndex = 1
        Me.cmdCaja.Text = ""
        Me.cmdCaja.UseVisualStyleBackColor = False
        '
        'lblcaja
        '
        Me.lblcaja.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblcaja.Location = New System.Drawing.Point(5, 82)
        Me.lblcaja.Name = "lblcaja"
        Me.lblcaja.Size = New System.Drawing.Size(74, 34)
        Me.lblcaja.Text = "Abrir" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Caja"
        '
        'cmdSync
        '
        Me.cmdSync.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSync.Location = New System.Drawing.Point(85, 5)
        Me.cmdSync.Name = "cmdSync"
        Me.cmdSync.Size = New System.Drawing.Size(74, 74)
        Me.cmdSync.TabIndex = 2
        Me.cmdSync.Text = ""
        Me.cmdSync.UseVisualStyleBackColor = False
        '
        'lblCloud
        '
        Me.lblCloud.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCloud.Location = New System.Drawing.Point(85, 82)
        Me.lblCloud.Name = "lblCloud"
        Me.lblCloud.Size = New System.Drawing.Size(74, 34)
        Me.lblCloud.Text = "Actualizar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Total"
        '
        'cmdReportes
        '
        Me.cmdReportes.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdReportes.Location = New System.Drawing.Point(165, 5)
        Me.cmdReportes.Name = "cmdReportes"
        Me.cmdReportes.Size = New System.Drawing.Size(74, 74)
        Me.cmdReportes.TabIndex = 3
        Me.cmdReportes.Text = ""
        Me.cmdReportes.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label10.Location = New System.Drawing.Point(165, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 34)
        Me.Label10.Text = "Reportes"
        '
        'cmdUsuario
        '
        Me.cmdUsuario.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdUsuario.Location = New System.Drawing.Point(245, 5)
        Me.cmdUsuario.Name = "cmdUsuario"
        Me.cmdUsuario.Size = New System.Drawing.Size(74, 74)
        Me.cmdUsuario.TabIndex = 4
        Me.cmdUsuario.Text = ""
        Me.cmdUsuario.UseVisualStyleBackColor = False
        '
        'lblUsuarios
        '
        Me.lblUsuarios.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblUsuarios.Location = New System.Drawing.Point(245, 82)
        Me.lblUsuarios.Name = "lblUsuarios"
        Me.lblUsuarios.Size = New System.Drawing.Size(74, 34)
        Me.lblUsuarios.Text = "Cambiar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Usuario"
        '
        'CmdConfigBanca
        '
        Me.CmdConfigBanca.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CmdConfigBanca.Location = New System.Drawing.Point(325, 5)
        Me.CmdConfigBanca.Name = "CmdConfigBanca"
        Me.CmdConfigBanca.Size = New System.Drawing.Size(74, 74)
        Me.CmdConfigBanca.TabIndex = 5
        Me.CmdConfigBanca.Text = ""
        Me.CmdConfigBanca.UseVisualStyleBackColor = False
        '
        'lblConfig
        '
        Me.lblConfig.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblConfig.Location = New System.Drawing.Point(325, 82)
        Me.lblConfig.Name = "lblConfig"
        Me.lblConfig.Size = New System.Drawing.Size(74, 34)
        Me.lblConfig.Text = "Configurar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Banca"
        '
        'cmdConfigDB
        '
        Me.cmdConfigDB.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdConfigDB.Location = New System.Drawing.Point(405, 5)
        Me.cmdConfigDB.Name = "cmdConfigDB"
        Me.cmdConfigDB.Size = New System.Drawing.Size(74, 74)
        Me.cmdConfigDB.TabIndex = 6
        Me.cmdConfigDB.Text = ""
        Me.cmdConfigDB.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label11.Location = New System.Drawing.Point(405, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 34)
        Me.Label11.Text = "Base de" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datos"
        '
        'cmdConfig
        '
        Me.cmdConfig.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdConfig.Location = New System.Drawing.Point(485, 5)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(74, 74)
        Me.cmdConfig.TabIndex = 7
        Me.cmdConfig.Text = ""
        Me.cmdConfig.UseVisualStyleBackColor = False
        '
        'lblConfigRed
        '
        Me.lblConfigRed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblConfigRed.Location = New System.Drawing.Point(485, 82)
        Me.lblConfigRed.Name = "lblConfigRed"
        Me.lblConfigRed.Size = New System.Drawing.Size(74, 34)
        Me.lblConfigRed.Text = "Configurar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Red"
        '
        'cmdPuertoSerie
        '
        Me.cmdPuertoSerie.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdPuertoSerie.Location = New System.Drawing.Point(565, 5)
        Me.cmdPuertoSerie.Name = "cmdPuertoSerie"
        Me.cmdPuertoSerie.Size = New System.Drawing.Size(74, 74)
        Me.cmdPuertoSerie.TabIndex = 8
        Me.cmdPuertoSerie.Text = ""
        Me.cmdPuertoSerie.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label8.Location = New System.Drawing.Point(565, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 34)
        Me.Label8.Text = "Puerto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Serie"
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSalir.Location = New System.Drawing.Point(645, 5)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(74, 74)
        Me.cmdSalir.TabIndex = 9
        Me.cmdSalir.Text = ""
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'lblSalir
        '
        Me.lblSalir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSalir.Location = New System.Drawing.Point(645, 82)
        Me.lblSalir.Name = "lblSalir"
        Me.lblSalir.Size = New System.Drawing.Size(74, 34)
        Me.lblSalir.Text = "Salir"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkVerLog)
        Me.Panel2.Controls.Add(Me.ChkContadores)
        Me.Panel2.Controls.Add(Me.cmdLog)
        Me.Panel2.Location = New System.Drawing.Point(12, 295)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 30)
        '
        'chkVerLog
        '
        Me.chkVerLog.Location = New System.Drawing.Point(5, 5)
        Me.chkVerLog.Name = "chkVerLog"
        Me.chkVerLog.Size = New System.Drawing.Size(80, 20)
        Me.chkVerLog.TabIndex = 10
        Me.chkVerLog.Text = "Ver Log"
        '
        'ChkContadores
        '
        Me.ChkContadores.Location = New System.Drawing.Point(95, 5)
        Me.ChkContadores.Name = "ChkContadores"
        Me.ChkContadores.Size = New System.Drawing.Size(100, 20)
        Me.ChkContadores.TabIndex = 11
        Me.ChkContadores.Text = "Contadores"
        '
        'cmdLog
        '
        Me.cmdLog.Location = New System.Drawing.Point(205, 2)
        Me.cmdLog.Name = "cmdLog"
        Me.cmdLog.Size = New System.Drawing.Size(90, 25)
        Me.cmdLog.TabIndex = 12
        Me.cmdLog.Text = "Abrir log"
        Me.cmdLog.UseVisualStyleBackColor = True
        '
        'GrupoSuperUsuario
        '
        Me.GrupoSuperUsuario.Controls.Add(Me.Label15)
        Me.GrupoSuperUsuario.Controls.Add(Me.txtIp)
        Me.GrupoSuperUsuario.Controls.Add(Me.Label16)
        Me.GrupoSuperUsuario.Controls.Add(Me.txtPuerto)
        Me.GrupoSuperUsuario.Controls.Add(Me.btnConectar)
        Me.GrupoSuperUsuario.Controls.Add(Me.Label17)
        Me.GrupoSuperUsuario.Controls.Add(Me.txtDatos)
        Me.GrupoSuperUsuario.Controls.Add(Me.btnEnviar)
        Me.GrupoSuperUsuario.Controls.Add(Me.txtBusqueda)
        Me.GrupoSuperUsuario.Controls.Add(Me.Button1)
        Me.GrupoSuperUsuario.Controls.Add(Me.Button2)
        Me.GrupoSuperUsuario.Controls.Add(Me.Button3)
        Me.GrupoSuperUsuario.Controls.Add(Me.rtLog)
        Me.GrupoSuperUsuario.Location = New System.Drawing.Point(750, 8)
        Me.GrupoSuperUsuario.Name = "GrupoSuperUsuario"
        Me.GrupoSuperUsuario.Size = New System.Drawing.Size(420, 310)
        Me.GrupoSuperUsuario.Text = "Super Usuario"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.Text = "IP:"
        '
        'txtIp
        '
        Me.txtIp.Location = New System.Drawing.Point(55, 20)
        Me.txtIp.Name = "txtIp"
        Me.txtIp.Size = New System.Drawing.Size(120, 20)
        Me.txtIp.TabIndex = 13
        Me.txtIp.Text = "127.0.0.1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(185, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 16)
        Me.Label16.Text = "Puerto:"
        '
        'txtPuerto
        '
        Me.txtPuerto.Location = New System.Drawing.Point(240, 20)
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(60, 20)
        Me.txtPuerto.TabIndex = 14
        '
        'btnConectar
        '
        Me.btnConectar.Location = New System.Drawing.Point(310, 18)
        Me.btnConectar.Name = "btnConectar"
        Me.btnConectar.Size = New System.Drawing.Size(90, 24)
        Me.btnConectar.TabIndex = 15
        Me.btnConectar.Text = "Conectar"
        Me.btnConectar.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 16)
        Me.Label17.Text = "Datos:"
        '
        'txtDatos
        '
        Me.txtDatos.Location = New System.Drawing.Point(55, 50)
        Me.txtDatos.Name = "txtDatos"
        Me.txtDatos.Size = New System.Drawing.Size(245, 20)
        Me.txtDatos.TabIndex = 16
        '
        'btnEnviar
        '
        Me.btnEnviar.Enabled = False
        Me.btnEnviar.Location = New System.Drawing.Point(310, 48)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(90, 24)
        Me.btnEnviar.TabIndex = 17
        Me.btnEnviar.Text = "Enviar"
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'txtBusqueda
        '
        Me.txtBusqueda.Location = New System.Drawing.Point(55, 80)
        Me.txtBusqueda.Name = "txtBusqueda"
        Me.txtBusqueda.Size = New System.Drawing.Size(245, 20)
        Me.txtBusqueda.TabIndex = 18
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 108)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 24)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Comprobar máquina 2"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(160, 108)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 24)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "Enviar cr 10"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(310, 108)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 24)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'rtLog
        '
        Me.rtLog.Location = New System.Drawing.Point(10, 140)
        Me.rtLog.Name = "rtLog"
        Me.rtLog.Size = New System.Drawing.Size(400, 160)
        Me.rtLog.TabIndex = 22
        '
        'PanelLog
        '
        Me.PanelLog.Controls.Add(Me.RichTextLog)
        Me.PanelLog.Location = New System.Drawing.Point(750, 330)
        Me.PanelLog.Name = "PanelLog"
        Me.PanelLog.Size = New System.Drawing.Size(420, 400)
        '
        'RichTextLog
        '
        Me.RichTextLog.Location = New System.Drawing.Point(0, 0)
        Me.RichTextLog.Name = "RichTextLog"
        Me.RichTextLog.Size = New System.Drawing.Size(420, 400)
        Me.RichTextLog.TabIndex = 23
        '
        'RichTextTicket
        '
        Me.RichTextTicket.Visible = False
        Me.RichTextTicket.Location = New System.Drawing.Point(750, 740)
        Me.RichTextTicket.Name = "RichTextTicket"
        Me.RichTextTicket.Size = New System.Drawing.Size(420, 100)
        Me.RichTextTicket.TabIndex = 24
        '
        'FlotMenuMaquina
        '
        Me.FlotMenuMaquina.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuItmVentas, Me.mnuPagar, Me.ToolStripContadores, Me.mnuItmReset, Me.mnuHabilitar, Me.mnuItmDeshabilitar, Me.mnuJackpot, Me.mnuRecaudar, Me.TicketCajaToolStripMenuItem, Me.mnuItmPropiedades})
        Me.FlotMenuMaquina.Name = "FlotMenuMaquina"
        Me.FlotMenuMaquina.Size = New System.Drawing.Size(170, 224)
        '
        'MnuItmVentas
        '
        Me.MnuItmVentas.Name = "MnuItmVentas"
        Me.MnuItmVentas.Size = New System.Drawing.Size(169, 22)
        Me.MnuItmVentas.Text = "Ventas"
        '
        'mnuPagar
        '
        Me.mnuPagar.Name = "mnuPagar"
        Me.mnuPagar.Size = New System.Drawing.Size(169, 22)
        Me.mnuPagar.Text = "Pagar"
        '
        'ToolStripContadores
        '
        Me.ToolStripContadores.Name = "ToolStripContadores"
        Me.ToolStripContadores.Size = New System.Drawing.Size(169, 22)
        Me.ToolStripContadores.Text = "Contadores"
        '
        'mnuItmReset
        '
        Me.mnuItmReset.Name = "mnuItmReset"
        Me.mnuItmReset.Size = New System.Drawing.Size(169, 22)
        Me.mnuItmReset.Text = "Reset"
        '
        'mnuHabilitar
        '
        Me.mnuHabilitar.Name = "mnuHabilitar"
        Me.mnuHabilitar.Size = New System.Drawing.Size(169, 22)
        Me.mnuHabilitar.Text = "Habilitar"
        '
        'mnuItmDeshabilitar
        '
        Me.mnuItmDeshabilitar.Name = "mnuItmDeshabilitar"
        Me.mnuItmDeshabilitar.Size = New System.Drawing.Size(169, 22)
        Me.mnuItmDeshabilitar.Text = "Deshabilitar"
        '
        'mnuJackpot
        '
        Me.mnuJackpot.Name = "mnuJackpot"
        Me.mnuJackpot.Size = New System.Drawing.Size(169, 22)
        Me.mnuJackpot.Text = "Encender Jackpot"
        '
        'mnuRecaudar
        '
        Me.mnuRecaudar.Name = "mnuRecaudar"
        Me.mnuRecaudar.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecaudar.Text = "Recaudación"
        '
        'TicketCajaToolStripMenuItem
        '
        Me.TicketCajaToolStripMenuItem.Name = "TicketCajaToolStripMenuItem"
        Me.TicketCajaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TicketCajaToolStripMenuItem.Text = "Ticket Caja"
        '
        'mnuItmPropiedades
        '
        Me.mnuItmPropiedades.Name = "mnuItmPropiedades"
        Me.mnuItmPropiedades.Size = New System.Drawing.Size(169, 22)
        Me.mnuItmPropiedades.Text = "Propiedades"
        '
        'BarraEstado
        '
        Me.BarraEstado.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripServidorEstado, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.BarraProgreso})
        Me.BarraEstado.Location = New System.Drawing.Point(0, 963)
        Me.BarraEstado.Name = "BarraEstado"
        Me.BarraEstado.Size = New System.Drawing.Size(1264, 22)
        Me.BarraEstado.TabIndex = 25
        '
        'ToolStripServidorEstado
        '
        Me.ToolStripServidorEstado.Name = "ToolStripServidorEstado"
        Me.ToolStripServidorEstado.Size = New System.Drawing.Size(100, 17)
        Me.ToolStripServidorEstado.Text = "Servidor"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(100, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(100, 17)
        '
        'BarraProgreso
        '
        Me.BarraProgreso.Name = "BarraProgreso"
        Me.BarraProgreso.Size = New System.Drawing.Size(100, 17)
        '
        'bgComprobarConectadas
        '
        Me.bgComprobarConectadas.WorkerReportsProgress = True
        '
        'FormTPV
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1264, 985)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GrupoSuperUsuario)
        Me.Controls.Add(Me.PanelLog)
        Me.Controls.Add(Me.RichTextTicket)
        Me.Controls.Add(Me.BarraEstado)
        Me.Name = "FormTPV"
        Me.Text = "TPV"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GrupoSuperUsuario.ResumeLayout(False)
        Me.PanelLog.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.FlotMenuMaquina.ResumeLayout(False)
        Me.BarraEstado.ResumeLayout(False)
        Me.BarraEstado.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNombreUsuario As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblBanca As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNCaja As System.Windows.Forms.Label
    Friend WithEvents cmdCaja As System.Windows.Forms.Button
    Friend WithEvents lblcaja As System.Windows.Forms.Label
    Friend WithEvents CmdConfigBanca As System.Windows.Forms.Button
    Friend WithEvents lblConfig As System.Windows.Forms.Label
    Friend WithEvents lblCloud As System.Windows.Forms.Label
    Friend WithEvents cmdSync As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdReportes As System.Windows.Forms.Button
    Friend WithEvents lblUsuarios As System.Windows.Forms.Label
    Friend WithEvents cmdUsuario As System.Windows.Forms.Button
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FlotMenuMaquina As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuItmVentas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItmPropiedades As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSalir As System.Windows.Forms.Label
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdConfig As System.Windows.Forms.Button
    Friend WithEvents lblConfigRed As System.Windows.Forms.Label
    Friend WithEvents lblDireccionBanca As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdConfigDB As System.Windows.Forms.Button
    Friend WithEvents mnuItmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItmDeshabilitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHabilitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPagar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdPuertoSerie As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblip As System.Windows.Forms.Label
    Friend WithEvents chkVerLog As System.Windows.Forms.CheckBox
    Friend WithEvents BarraEstado As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripServidorEstado As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ToolStripContadores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ChkContadores As System.Windows.Forms.CheckBox
    Friend WithEvents mnuRecaudar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdLog As System.Windows.Forms.Button
    Friend WithEvents txtIp As System.Windows.Forms.TextBox
    Friend WithEvents TicketCajaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RichTextTicket As System.Windows.Forms.RichTextBox
    Friend WithEvents GrupoSuperUsuario As System.Windows.Forms.GroupBox
    Friend WithEvents rtLog As System.Windows.Forms.RichTextBox
    Friend WithEvents HiloComprobarConexion As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuJackpot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RichTextLog As System.Windows.Forms.RichTextBox
End Class
