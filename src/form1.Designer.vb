Partial Class form1
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numeroZR = New System.Windows.Forms.NumericUpDown()
        Me.liste_moy = New System.Windows.Forms.ListBox()
        Me.liste_dist = New System.Windows.Forms.ListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.moyenne_text = New System.Windows.Forms.TextBox()
        Me.distance_text = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.open_firmware = New System.Windows.Forms.Button()
        Me.envoi_firmware = New System.Windows.Forms.Button()
        Me.envoi_moy = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.carte2 = New GMap.NET.WindowsForms.GMapControl()
        Me.latitudedec = New System.Windows.Forms.TextBox()
        Me.longitudedec = New System.Windows.Forms.TextBox()
        Me.distgps = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.latitudedeg = New System.Windows.Forms.TextBox()
        Me.longitudedeg = New System.Windows.Forms.TextBox()
        Me.latitudeminute = New System.Windows.Forms.TextBox()
        Me.longitudeminute = New System.Windows.Forms.TextBox()
        Me.latitudeseconde = New System.Windows.Forms.TextBox()
        Me.longitudeseconde = New System.Windows.Forms.TextBox()
        Me.latitudeminutedec = New System.Windows.Forms.TextBox()
        Me.longitudeminutedec = New System.Windows.Forms.TextBox()
        Me.latitudelist1 = New System.Windows.Forms.ListBox()
        Me.longitudelist1 = New System.Windows.Forms.ListBox()
        Me.distancelist = New System.Windows.Forms.ListBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.latitudelist2 = New System.Windows.Forms.ListBox()
        Me.longitudelist2 = New System.Windows.Forms.ListBox()
        Me.latitudelist3 = New System.Windows.Forms.ListBox()
        Me.longitudelist3 = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.com = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.connect = New System.Windows.Forms.Button()
        Me.envoi = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.type_pt = New System.Windows.Forms.ListBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ProgressBar3 = New System.Windows.Forms.ProgressBar()
        Me.satellite = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.dist_minimale = New System.Windows.Forms.TextBox()
        Me.carte = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.num_point = New System.Windows.Forms.ListBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pts_tot = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.choix_fichier = New System.Windows.Forms.Button()
        Me.choix_fichier_distances = New System.Windows.Forms.Button()
        Me.lire = New System.Windows.Forms.Button()
        Me.enregistrer = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ouvrir_combine = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.fichier_dist_seul = New System.Windows.Forms.Button()
        Me.envoi_dist = New System.Windows.Forms.Button()
        Me.fichiercst = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.numeroZR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(658, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ZR n°"
        '
        'numeroZR
        '
        Me.numeroZR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numeroZR.Location = New System.Drawing.Point(748, 9)
        Me.numeroZR.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.numeroZR.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numeroZR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numeroZR.Name = "numeroZR"
        Me.numeroZR.Size = New System.Drawing.Size(62, 30)
        Me.numeroZR.TabIndex = 2
        Me.numeroZR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'liste_moy
        '
        Me.liste_moy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liste_moy.FormattingEnabled = True
        Me.liste_moy.ItemHeight = 25
        Me.liste_moy.Location = New System.Drawing.Point(0, 236)
        Me.liste_moy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.liste_moy.Name = "liste_moy"
        Me.liste_moy.Size = New System.Drawing.Size(121, 454)
        Me.liste_moy.TabIndex = 4
        '
        'liste_dist
        '
        Me.liste_dist.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liste_dist.FormattingEnabled = True
        Me.liste_dist.ItemHeight = 25
        Me.liste_dist.Location = New System.Drawing.Point(242, 244)
        Me.liste_dist.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.liste_dist.Name = "liste_dist"
        Me.liste_dist.Size = New System.Drawing.Size(193, 454)
        Me.liste_dist.TabIndex = 5
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(175, 63)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(160, 30)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "0"
        Me.TextBox1.Visible = False
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(217, 41)
        Me.label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(66, 16)
        Me.label2.TabIndex = 7
        Me.label2.Text = "OFFSET"
        Me.label2.Visible = False
        '
        'moyenne_text
        '
        Me.moyenne_text.AcceptsReturn = True
        Me.moyenne_text.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moyenne_text.Location = New System.Drawing.Point(0, 178)
        Me.moyenne_text.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.moyenne_text.Name = "moyenne_text"
        Me.moyenne_text.Size = New System.Drawing.Size(121, 30)
        Me.moyenne_text.TabIndex = 8
        '
        'distance_text
        '
        Me.distance_text.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.distance_text.Location = New System.Drawing.Point(242, 178)
        Me.distance_text.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.distance_text.Name = "distance_text"
        Me.distance_text.Size = New System.Drawing.Size(193, 30)
        Me.distance_text.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 155)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "moyenne"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(301, 155)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "distance"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(443, 178)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 25)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "km"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(129, 178)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 25)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "km/h"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(343, 63)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 25)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "km"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(170, 250)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 25)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.open_firmware)
        Me.GroupBox1.Controls.Add(Me.envoi_firmware)
        Me.GroupBox1.Controls.Add(Me.envoi_moy)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.liste_dist)
        Me.GroupBox1.Controls.Add(Me.liste_moy)
        Me.GroupBox1.Controls.Add(Me.label2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.moyenne_text)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.distance_text)
        Me.GroupBox1.Location = New System.Drawing.Point(1037, 9)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(486, 699)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PROG MOYENNES"
        '
        'open_firmware
        '
        Me.open_firmware.BackColor = System.Drawing.Color.Beige
        Me.open_firmware.Location = New System.Drawing.Point(400, 12)
        Me.open_firmware.Name = "open_firmware"
        Me.open_firmware.Size = New System.Drawing.Size(117, 67)
        Me.open_firmware.TabIndex = 82
        Me.open_firmware.Text = "Ouvrir firmware"
        Me.open_firmware.UseVisualStyleBackColor = False
        Me.open_firmware.Visible = False
        '
        'envoi_firmware
        '
        Me.envoi_firmware.Location = New System.Drawing.Point(400, 76)
        Me.envoi_firmware.Name = "envoi_firmware"
        Me.envoi_firmware.Size = New System.Drawing.Size(110, 64)
        Me.envoi_firmware.TabIndex = 73
        Me.envoi_firmware.Text = "write firmware"
        Me.envoi_firmware.UseVisualStyleBackColor = True
        Me.envoi_firmware.Visible = False
        '
        'envoi_moy
        '
        Me.envoi_moy.BackColor = System.Drawing.Color.Lime
        Me.envoi_moy.Location = New System.Drawing.Point(128, 426)
        Me.envoi_moy.Name = "envoi_moy"
        Me.envoi_moy.Size = New System.Drawing.Size(107, 150)
        Me.envoi_moy.TabIndex = 79
        Me.envoi_moy.Text = "Envoi vers RMII DIST MOY"
        Me.envoi_moy.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(157, 640)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(15, 16)
        Me.Label25.TabIndex = 68
        Me.Label25.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(428, 123)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 16)
        Me.Label28.TabIndex = 78
        Me.Label28.Text = "0"
        Me.Label28.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(159, 623)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(15, 16)
        Me.Label24.TabIndex = 67
        Me.Label24.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(217, 123)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 16)
        Me.Label21.TabIndex = 76
        Me.Label21.Text = "Point"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(157, 606)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(15, 16)
        Me.Label23.TabIndex = 66
        Me.Label23.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(157, 589)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(15, 16)
        Me.Label22.TabIndex = 65
        Me.Label22.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(279, 123)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(15, 16)
        Me.Label27.TabIndex = 77
        Me.Label27.Text = "0"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Orange
        Me.Button5.Location = New System.Drawing.Point(128, 314)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(107, 106)
        Me.Button5.TabIndex = 75
        Me.Button5.Text = "ouvrir fichier dist/moy"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'carte2
        '
        Me.carte2.Bearing = 0!
        Me.carte2.CanDragMap = True
        Me.carte2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.carte2.EmptyTileColor = System.Drawing.Color.Navy
        Me.carte2.GrayScaleMode = False
        Me.carte2.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.carte2.LevelsKeepInMemory = 5
        Me.carte2.Location = New System.Drawing.Point(0, 0)
        Me.carte2.MarkersEnabled = True
        Me.carte2.MaxZoom = 2
        Me.carte2.MinZoom = 2
        Me.carte2.MouseWheelZoomEnabled = True
        Me.carte2.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.carte2.Name = "carte2"
        Me.carte2.NegativeMode = False
        Me.carte2.PolygonsEnabled = True
        Me.carte2.RetryLoadTile = 0
        Me.carte2.RoutesEnabled = True
        Me.carte2.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.carte2.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.carte2.ShowTileGridLines = False
        Me.carte2.Size = New System.Drawing.Size(836, 793)
        Me.carte2.TabIndex = 81
        Me.carte2.Zoom = 0R
        '
        'latitudedec
        '
        Me.latitudedec.Location = New System.Drawing.Point(0, 242)
        Me.latitudedec.Name = "latitudedec"
        Me.latitudedec.Size = New System.Drawing.Size(111, 30)
        Me.latitudedec.TabIndex = 17
        Me.latitudedec.Text = "00,000000"
        '
        'longitudedec
        '
        Me.longitudedec.Location = New System.Drawing.Point(175, 242)
        Me.longitudedec.Name = "longitudedec"
        Me.longitudedec.Size = New System.Drawing.Size(111, 30)
        Me.longitudedec.TabIndex = 18
        Me.longitudedec.Text = "00,000000"
        '
        'distgps
        '
        Me.distgps.Location = New System.Drawing.Point(342, 243)
        Me.distgps.Name = "distgps"
        Me.distgps.Size = New System.Drawing.Size(85, 30)
        Me.distgps.TabIndex = 21
        Me.distgps.Text = "000,000"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(34, 99)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 16)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Point"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(96, 99)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 16)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "0"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(452, 85)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 45)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "suivant"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(253, 88)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(135, 29)
        Me.RadioButton1.TabIndex = 26
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "dd,dddddd"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(253, 123)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(162, 29)
        Me.RadioButton2.TabIndex = 27
        Me.RadioButton2.Text = "dd'mm'ss,sss"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(253, 158)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(187, 29)
        Me.RadioButton3.TabIndex = 28
        Me.RadioButton3.Text = "dd'mm,mmmmm"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(434, 253)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 16)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "km"
        '
        'latitudedeg
        '
        Me.latitudedeg.Location = New System.Drawing.Point(0, 242)
        Me.latitudedeg.Name = "latitudedeg"
        Me.latitudedeg.Size = New System.Drawing.Size(31, 30)
        Me.latitudedeg.TabIndex = 30
        Me.latitudedeg.Text = "00"
        '
        'longitudedeg
        '
        Me.longitudedeg.Location = New System.Drawing.Point(175, 243)
        Me.longitudedeg.Name = "longitudedeg"
        Me.longitudedeg.Size = New System.Drawing.Size(31, 30)
        Me.longitudedeg.TabIndex = 31
        Me.longitudedeg.Text = "00"
        '
        'latitudeminute
        '
        Me.latitudeminute.Location = New System.Drawing.Point(37, 242)
        Me.latitudeminute.Name = "latitudeminute"
        Me.latitudeminute.Size = New System.Drawing.Size(40, 30)
        Me.latitudeminute.TabIndex = 32
        Me.latitudeminute.Text = "00"
        '
        'longitudeminute
        '
        Me.longitudeminute.Location = New System.Drawing.Point(212, 243)
        Me.longitudeminute.Name = "longitudeminute"
        Me.longitudeminute.Size = New System.Drawing.Size(40, 30)
        Me.longitudeminute.TabIndex = 33
        Me.longitudeminute.Text = "00"
        '
        'latitudeseconde
        '
        Me.latitudeseconde.Location = New System.Drawing.Point(83, 242)
        Me.latitudeseconde.Name = "latitudeseconde"
        Me.latitudeseconde.Size = New System.Drawing.Size(73, 30)
        Me.latitudeseconde.TabIndex = 34
        Me.latitudeseconde.Text = "00,000"
        '
        'longitudeseconde
        '
        Me.longitudeseconde.Location = New System.Drawing.Point(258, 243)
        Me.longitudeseconde.Name = "longitudeseconde"
        Me.longitudeseconde.Size = New System.Drawing.Size(73, 30)
        Me.longitudeseconde.TabIndex = 35
        Me.longitudeseconde.Text = "00,000"
        '
        'latitudeminutedec
        '
        Me.latitudeminutedec.Location = New System.Drawing.Point(37, 242)
        Me.latitudeminutedec.Name = "latitudeminutedec"
        Me.latitudeminutedec.Size = New System.Drawing.Size(97, 30)
        Me.latitudeminutedec.TabIndex = 36
        Me.latitudeminutedec.Text = "00,00000"
        '
        'longitudeminutedec
        '
        Me.longitudeminutedec.Location = New System.Drawing.Point(212, 243)
        Me.longitudeminutedec.Name = "longitudeminutedec"
        Me.longitudeminutedec.Size = New System.Drawing.Size(97, 30)
        Me.longitudeminutedec.TabIndex = 37
        Me.longitudeminutedec.Text = "00,00000"
        '
        'latitudelist1
        '
        Me.latitudelist1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.latitudelist1.FormattingEnabled = True
        Me.latitudelist1.ItemHeight = 25
        Me.latitudelist1.Location = New System.Drawing.Point(4, 284)
        Me.latitudelist1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.latitudelist1.Name = "latitudelist1"
        Me.latitudelist1.Size = New System.Drawing.Size(121, 429)
        Me.latitudelist1.TabIndex = 38
        '
        'longitudelist1
        '
        Me.longitudelist1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.longitudelist1.FormattingEnabled = True
        Me.longitudelist1.ItemHeight = 25
        Me.longitudelist1.Location = New System.Drawing.Point(175, 284)
        Me.longitudelist1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.longitudelist1.Name = "longitudelist1"
        Me.longitudelist1.Size = New System.Drawing.Size(121, 429)
        Me.longitudelist1.TabIndex = 39
        '
        'distancelist
        '
        Me.distancelist.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.distancelist.FormattingEnabled = True
        Me.distancelist.ItemHeight = 25
        Me.distancelist.Location = New System.Drawing.Point(342, 284)
        Me.distancelist.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.distancelist.Name = "distancelist"
        Me.distancelist.Size = New System.Drawing.Size(121, 429)
        Me.distancelist.TabIndex = 40
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(34, 218)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 16)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "latitude"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(211, 218)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 16)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "longitude"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(355, 218)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 16)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "distance"
        '
        'latitudelist2
        '
        Me.latitudelist2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.latitudelist2.FormattingEnabled = True
        Me.latitudelist2.ItemHeight = 25
        Me.latitudelist2.Location = New System.Drawing.Point(0, 284)
        Me.latitudelist2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.latitudelist2.Name = "latitudelist2"
        Me.latitudelist2.Size = New System.Drawing.Size(150, 429)
        Me.latitudelist2.TabIndex = 44
        '
        'longitudelist2
        '
        Me.longitudelist2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.longitudelist2.FormattingEnabled = True
        Me.longitudelist2.ItemHeight = 25
        Me.longitudelist2.Location = New System.Drawing.Point(175, 284)
        Me.longitudelist2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.longitudelist2.Name = "longitudelist2"
        Me.longitudelist2.Size = New System.Drawing.Size(150, 429)
        Me.longitudelist2.TabIndex = 45
        '
        'latitudelist3
        '
        Me.latitudelist3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.latitudelist3.FormattingEnabled = True
        Me.latitudelist3.ItemHeight = 25
        Me.latitudelist3.Location = New System.Drawing.Point(0, 284)
        Me.latitudelist3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.latitudelist3.Name = "latitudelist3"
        Me.latitudelist3.Size = New System.Drawing.Size(121, 429)
        Me.latitudelist3.TabIndex = 46
        '
        'longitudelist3
        '
        Me.longitudelist3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.longitudelist3.FormattingEnabled = True
        Me.longitudelist3.ItemHeight = 25
        Me.longitudelist3.Location = New System.Drawing.Point(175, 284)
        Me.longitudelist3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.longitudelist3.Name = "longitudelist3"
        Me.longitudelist3.Size = New System.Drawing.Size(121, 429)
        Me.longitudelist3.TabIndex = 47
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(452, 147)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(84, 45)
        Me.Button3.TabIndex = 48
        Me.Button3.Text = "suppr."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'com
        '
        Me.com.FormattingEnabled = True
        Me.com.Location = New System.Drawing.Point(38, 42)
        Me.com.Name = "com"
        Me.com.Size = New System.Drawing.Size(121, 33)
        Me.com.TabIndex = 49
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(41, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 20)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Port COM"
        '
        'connect
        '
        Me.connect.Location = New System.Drawing.Point(6, 81)
        Me.connect.Name = "connect"
        Me.connect.Size = New System.Drawing.Size(175, 36)
        Me.connect.TabIndex = 51
        Me.connect.Text = "CONNECTER"
        Me.connect.UseVisualStyleBackColor = True
        '
        'envoi
        '
        Me.envoi.BackColor = System.Drawing.Color.Lime
        Me.envoi.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.envoi.FlatAppearance.BorderSize = 2
        Me.envoi.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Red
        Me.envoi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Green
        Me.envoi.Location = New System.Drawing.Point(625, 360)
        Me.envoi.Name = "envoi"
        Me.envoi.Size = New System.Drawing.Size(185, 83)
        Me.envoi.TabIndex = 52
        Me.envoi.Text = "Envoi vers REGULMASTER fichier combine"
        Me.envoi.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.type_pt)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.satellite)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.dist_minimale)
        Me.GroupBox2.Controls.Add(Me.carte)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.num_point)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.pts_tot)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.longitudelist3)
        Me.GroupBox2.Controls.Add(Me.distancelist)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.longitudelist2)
        Me.GroupBox2.Controls.Add(Me.distgps)
        Me.GroupBox2.Controls.Add(Me.latitudelist3)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.latitudelist2)
        Me.GroupBox2.Controls.Add(Me.latitudedec)
        Me.GroupBox2.Controls.Add(Me.longitudelist1)
        Me.GroupBox2.Controls.Add(Me.latitudedeg)
        Me.GroupBox2.Controls.Add(Me.longitudeminutedec)
        Me.GroupBox2.Controls.Add(Me.longitudeseconde)
        Me.GroupBox2.Controls.Add(Me.latitudeminute)
        Me.GroupBox2.Controls.Add(Me.longitudeminute)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.longitudedeg)
        Me.GroupBox2.Controls.Add(Me.latitudeseconde)
        Me.GroupBox2.Controls.Add(Me.latitudeminutedec)
        Me.GroupBox2.Controls.Add(Me.latitudelist1)
        Me.GroupBox2.Controls.Add(Me.longitudedec)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(591, 790)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(532, 250)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(37, 16)
        Me.Label32.TabIndex = 86
        Me.Label32.Text = "type"
        '
        'type_pt
        '
        Me.type_pt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.type_pt.FormattingEnabled = True
        Me.type_pt.ItemHeight = 25
        Me.type_pt.Location = New System.Drawing.Point(535, 284)
        Me.type_pt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.type_pt.Name = "type_pt"
        Me.type_pt.Size = New System.Drawing.Size(56, 429)
        Me.type_pt.TabIndex = 85
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(447, 734)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 25)
        Me.Label31.TabIndex = 84
        Me.Label31.Text = "m"
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Location = New System.Drawing.Point(11, 140)
        Me.ProgressBar3.Maximum = 60
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(258, 23)
        Me.ProgressBar3.TabIndex = 59
        Me.ProgressBar3.Value = 1
        Me.ProgressBar3.Visible = False
        '
        'satellite
        '
        Me.satellite.Location = New System.Drawing.Point(342, 38)
        Me.satellite.Name = "satellite"
        Me.satellite.Size = New System.Drawing.Size(73, 38)
        Me.satellite.TabIndex = 58
        Me.satellite.Text = "sat"
        Me.satellite.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 732)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(313, 25)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "Ne pas prendre de points avant"
        '
        'dist_minimale
        '
        Me.dist_minimale.Location = New System.Drawing.Point(325, 729)
        Me.dist_minimale.Name = "dist_minimale"
        Me.dist_minimale.Size = New System.Drawing.Size(100, 30)
        Me.dist_minimale.TabIndex = 82
        Me.dist_minimale.Text = "300"
        '
        'carte
        '
        Me.carte.Location = New System.Drawing.Point(258, 38)
        Me.carte.Name = "carte"
        Me.carte.Size = New System.Drawing.Size(73, 38)
        Me.carte.TabIndex = 57
        Me.carte.Text = "carte"
        Me.carte.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(468, 247)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 16)
        Me.Label29.TabIndex = 56
        Me.Label29.Text = "point"
        '
        'num_point
        '
        Me.num_point.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_point.FormattingEnabled = True
        Me.num_point.ItemHeight = 25
        Me.num_point.Location = New System.Drawing.Point(471, 284)
        Me.num_point.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.num_point.Name = "num_point"
        Me.num_point.Size = New System.Drawing.Size(56, 429)
        Me.num_point.TabIndex = 55
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(144, 53)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(84, 45)
        Me.Button7.TabIndex = 54
        Me.Button7.Text = "afficher la carte"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(144, 137)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(84, 45)
        Me.Button6.TabIndex = 53
        Me.Button6.Text = "masquer la carte"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 67)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 16)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Points total"
        '
        'pts_tot
        '
        Me.pts_tot.AutoSize = True
        Me.pts_tot.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pts_tot.Location = New System.Drawing.Point(97, 67)
        Me.pts_tot.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pts_tot.Name = "pts_tot"
        Me.pts_tot.Size = New System.Drawing.Size(15, 16)
        Me.pts_tot.TabIndex = 51
        Me.pts_tot.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(108, -3)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(188, 29)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "www.bramevex.example"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(161, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 25)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 79)
        Me.ProgressBar1.Maximum = 60
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(258, 23)
        Me.ProgressBar1.TabIndex = 17
        Me.ProgressBar1.Value = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.ProgressBar2)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.ProgressBar3)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(628, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(359, 170)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(276, 78)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 29)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "ZR n°"
        Me.Label11.Visible = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(11, 108)
        Me.ProgressBar2.Maximum = 60
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(258, 23)
        Me.ProgressBar2.TabIndex = 59
        Me.ProgressBar2.Value = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(85, 51)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 25)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "ZR N°"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(278, 25)
        Me.Label19.TabIndex = 58
        Me.Label19.Text = "ENVOI DES DISTANCES..."
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.com)
        Me.GroupBox4.Controls.Add(Me.connect)
        Me.GroupBox4.Location = New System.Drawing.Point(628, 223)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(250, 122)
        Me.GroupBox4.TabIndex = 58
        Me.GroupBox4.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'choix_fichier
        '
        Me.choix_fichier.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.choix_fichier.Location = New System.Drawing.Point(628, 538)
        Me.choix_fichier.Name = "choix_fichier"
        Me.choix_fichier.Size = New System.Drawing.Size(185, 85)
        Me.choix_fichier.TabIndex = 60
        Me.choix_fichier.Text = "ouvrir fichier coordonnees trippy"
        Me.choix_fichier.UseVisualStyleBackColor = False
        '
        'choix_fichier_distances
        '
        Me.choix_fichier_distances.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.choix_fichier_distances.Location = New System.Drawing.Point(628, 626)
        Me.choix_fichier_distances.Name = "choix_fichier_distances"
        Me.choix_fichier_distances.Size = New System.Drawing.Size(185, 73)
        Me.choix_fichier_distances.TabIndex = 61
        Me.choix_fichier_distances.Text = "ouvrir fichier distances trippy"
        Me.choix_fichier_distances.UseVisualStyleBackColor = False
        '
        'lire
        '
        Me.lire.BackColor = System.Drawing.Color.Blue
        Me.lire.Location = New System.Drawing.Point(816, 360)
        Me.lire.Name = "lire"
        Me.lire.Size = New System.Drawing.Size(186, 83)
        Me.lire.TabIndex = 62
        Me.lire.Text = "Lire depuis REGULMASTER fichier combiné"
        Me.lire.UseVisualStyleBackColor = False
        '
        'enregistrer
        '
        Me.enregistrer.AutoEllipsis = True
        Me.enregistrer.BackColor = System.Drawing.Color.Red
        Me.enregistrer.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.enregistrer.FlatAppearance.BorderSize = 5
        Me.enregistrer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.enregistrer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.enregistrer.Location = New System.Drawing.Point(816, 449)
        Me.enregistrer.Name = "enregistrer"
        Me.enregistrer.Size = New System.Drawing.Size(186, 83)
        Me.enregistrer.TabIndex = 63
        Me.enregistrer.Text = "enregistrer fichier combiné"
        Me.enregistrer.UseVisualStyleBackColor = False
        '
        'ouvrir_combine
        '
        Me.ouvrir_combine.BackColor = System.Drawing.Color.Orange
        Me.ouvrir_combine.Location = New System.Drawing.Point(816, 538)
        Me.ouvrir_combine.Name = "ouvrir_combine"
        Me.ouvrir_combine.Size = New System.Drawing.Size(186, 85)
        Me.ouvrir_combine.TabIndex = 64
        Me.ouvrir_combine.Text = "ouvrir fichier combiné"
        Me.ouvrir_combine.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(892, 269)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 36)
        Me.Button4.TabIndex = 69
        Me.Button4.Text = "mise a 0"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'fichier_dist_seul
        '
        Me.fichier_dist_seul.BackColor = System.Drawing.Color.Yellow
        Me.fichier_dist_seul.Location = New System.Drawing.Point(816, 626)
        Me.fichier_dist_seul.Name = "fichier_dist_seul"
        Me.fichier_dist_seul.Size = New System.Drawing.Size(186, 73)
        Me.fichier_dist_seul.TabIndex = 70
        Me.fichier_dist_seul.Text = "ouvrir fichier distances seul"
        Me.fichier_dist_seul.UseVisualStyleBackColor = False
        '
        'envoi_dist
        '
        Me.envoi_dist.BackColor = System.Drawing.Color.YellowGreen
        Me.envoi_dist.Location = New System.Drawing.Point(625, 449)
        Me.envoi_dist.Name = "envoi_dist"
        Me.envoi_dist.Size = New System.Drawing.Size(185, 83)
        Me.envoi_dist.TabIndex = 71
        Me.envoi_dist.Text = "ENVOI VERS REGULMASTER distances seul"
        Me.envoi_dist.UseVisualStyleBackColor = False
        '
        'fichiercst
        '
        Me.fichiercst.BackColor = System.Drawing.Color.Orange
        Me.fichiercst.Location = New System.Drawing.Point(628, 705)
        Me.fichiercst.Name = "fichiercst"
        Me.fichiercst.Size = New System.Drawing.Size(186, 85)
        Me.fichiercst.TabIndex = 72
        Me.fichiercst.Text = "ouvrir fichier cst"
        Me.fichiercst.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(458, 7)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.carte2)
        Me.SplitContainer1.Size = New System.Drawing.Size(951, 793)
        Me.SplitContainer1.SplitterDistance = 836
        Me.SplitContainer1.TabIndex = 73
        '
        'form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(1906, 1037)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.fichiercst)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numeroZR)
        Me.Controls.Add(Me.envoi_dist)
        Me.Controls.Add(Me.fichier_dist_seul)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.envoi)
        Me.Controls.Add(Me.ouvrir_combine)
        Me.Controls.Add(Me.enregistrer)
        Me.Controls.Add(Me.lire)
        Me.Controls.Add(Me.choix_fichier_distances)
        Me.Controls.Add(Me.choix_fichier)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "form1"
        Me.Text = " "
        CType(Me.numeroZR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
