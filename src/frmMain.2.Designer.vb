Imports Singletons

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(316), CType(ResourceBlob.ReadInt32(320), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(324), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(328), Byte))
        Me.Button1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(332), ResourceBlob.ReadInt32(336))
        Me.Button1.Name = ResourceLookup.GetText(1649)
        Me.Button1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(340), ResourceBlob.ReadInt32(344))
        Me.Button1.TabIndex = ResourceBlob.ReadInt32(348)
        Me.Button1.Text = ResourceLookup.GetText(1690)
        Me.Button1.UseVisualStyleBackColor = ResourceBlob.ReadInt32(352) <> 0
        '
        'TextBox1
        '
        Me.TextBox1.CharacterCasing = CType(ResourceBlob.ReadInt32(356), System.Windows.Forms.CharacterCasing)
        Me.TextBox1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(360), ResourceBlob.ReadInt32(364))
        Me.TextBox1.MaxLength = ResourceBlob.ReadInt32(368)
        Me.TextBox1.Name = ResourceLookup.GetText(1701)
        Me.TextBox1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(372), ResourceBlob.ReadInt32(376))
        Me.TextBox1.TabIndex = ResourceBlob.ReadInt32(380)
        '
        'Button2
        '
        Me.Button2.Anchor = CType(ResourceBlob.ReadInt32(384), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(388), CType(ResourceBlob.ReadInt32(392), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(396), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(400), Byte))
        Me.Button2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(404), ResourceBlob.ReadInt32(408))
        Me.Button2.Name = ResourceLookup.GetText(1728)
        Me.Button2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(412), ResourceBlob.ReadInt32(416))
        Me.Button2.TabIndex = ResourceBlob.ReadInt32(420)
        Me.Button2.Text = ResourceLookup.GetText(1751)
        Me.Button2.UseVisualStyleBackColor = ResourceBlob.ReadInt32(424) <> 0
        '
        'Label1
        '
        Me.Label1.AutoSize = ResourceBlob.ReadInt32(428) <> 0
        Me.Label1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(432), ResourceBlob.ReadInt32(436))
        Me.Label1.Name = ResourceLookup.GetText(1772)
        Me.Label1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(440), ResourceBlob.ReadInt32(444))
        Me.Label1.TabIndex = ResourceBlob.ReadInt32(448)
        Me.Label1.Text = ResourceLookup.GetText(1799)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = ResourceBlob.ReadInt32(452) <> 0
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(472), ResourceBlob.ReadInt32(476))
        Me.StatusStrip1.Name = ResourceLookup.GetText(1826)
        Me.StatusStrip1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(480), ResourceBlob.ReadInt32(484))
        Me.StatusStrip1.TabIndex = ResourceBlob.ReadInt32(488)
        Me.StatusStrip1.Text = ResourceLookup.GetText(1849)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = ResourceBlob.ReadInt32(492) <> 0
        Me.ToolStripStatusLabel1.BorderSides = CType(ResourceBlob.ReadInt32(496), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = CType(ResourceBlob.ReadInt32(500), System.Windows.Forms.Border3DStyle)
        Me.ToolStripStatusLabel1.Name = ResourceLookup.GetText(1874)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(504), ResourceBlob.ReadInt32(508))
        Me.ToolStripStatusLabel1.Text = ResourceLookup.GetText(1905)
        Me.ToolStripStatusLabel1.TextAlign = CType(ResourceBlob.ReadInt32(512), System.Drawing.ContentAlignment)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = ResourceBlob.ReadInt32(516) <> 0
        Me.ToolStripStatusLabel2.BorderSides = CType(ResourceBlob.ReadInt32(520), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = CType(ResourceBlob.ReadInt32(524), System.Windows.Forms.Border3DStyle)
        Me.ToolStripStatusLabel2.ImageAlign = CType(ResourceBlob.ReadInt32(528), System.Drawing.ContentAlignment)
        Me.ToolStripStatusLabel2.Name = ResourceLookup.GetText(1924)
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(532), ResourceBlob.ReadInt32(536))
        Me.ToolStripStatusLabel2.Text = ResourceLookup.GetText(1953)
        Me.ToolStripStatusLabel2.TextAlign = CType(ResourceBlob.ReadInt32(540), System.Drawing.ContentAlignment)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = ResourceBlob.ReadInt32(544) <> 0
        Me.ToolStripStatusLabel3.BorderSides = CType(ResourceBlob.ReadInt32(548), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.BorderStyle = CType(ResourceBlob.ReadInt32(552), System.Windows.Forms.Border3DStyle)
        Me.ToolStripStatusLabel3.Name = ResourceLookup.GetText(1968)
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(556), ResourceBlob.ReadInt32(560))
        Me.ToolStripStatusLabel3.Text = ResourceLookup.GetText(2001)
        Me.ToolStripStatusLabel3.TextAlign = CType(ResourceBlob.ReadInt32(564), System.Drawing.ContentAlignment)
        '
        'Label2
        '
        Me.Label2.AutoSize = ResourceBlob.ReadInt32(568) <> 0
        Me.Label2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(572), ResourceBlob.ReadInt32(576))
        Me.Label2.Name = ResourceLookup.GetText(2062)
        Me.Label2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(580), ResourceBlob.ReadInt32(584))
        Me.Label2.TabIndex = ResourceBlob.ReadInt32(588)
        Me.Label2.Text = ResourceLookup.GetText(2087)
        '
        'Button3
        '
        Me.Button3.Anchor = CType(ResourceBlob.ReadInt32(592), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(596), ResourceBlob.ReadInt32(600))
        Me.Button3.Name = ResourceLookup.GetText(2112)
        Me.Button3.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(604), ResourceBlob.ReadInt32(608))
        Me.Button3.TabIndex = ResourceBlob.ReadInt32(612)
        Me.Button3.Text = ResourceLookup.GetText(2133)
        Me.Button3.UseVisualStyleBackColor = ResourceBlob.ReadInt32(616) <> 0
        '
        'Button4
        '
        Me.Button4.Anchor = CType(ResourceBlob.ReadInt32(620), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(624), CType(ResourceBlob.ReadInt32(628), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(632), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(636), Byte))
        Me.Button4.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(640), ResourceBlob.ReadInt32(644))
        Me.Button4.Name = ResourceLookup.GetText(2150)
        Me.Button4.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(648), ResourceBlob.ReadInt32(652))
        Me.Button4.TabIndex = ResourceBlob.ReadInt32(656)
        Me.Button4.Text = ResourceLookup.GetText(2189)
        Me.Button4.UseVisualStyleBackColor = ResourceBlob.ReadInt32(660) <> 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(664), ResourceBlob.ReadInt32(668))
        Me.Label3.Name = ResourceLookup.GetText(2202)
        Me.Label3.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(672), ResourceBlob.ReadInt32(676))
        Me.Label3.TabIndex = ResourceBlob.ReadInt32(680)
        Me.Label3.Text = ResourceLookup.GetText(2233)
        '
        'Label4
        '
        Me.Label4.AutoSize = ResourceBlob.ReadInt32(684) <> 0
        Me.Label4.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(688), ResourceBlob.ReadInt32(692))
        Me.Label4.Name = ResourceLookup.GetText(2252)
        Me.Label4.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(696), ResourceBlob.ReadInt32(700))
        Me.Label4.TabIndex = ResourceBlob.ReadInt32(704)
        Me.Label4.Text = ResourceLookup.GetText(2271)
        '
        'Label5
        '
        Me.Label5.AutoSize = ResourceBlob.ReadInt32(708) <> 0
        Me.Label5.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(712), ResourceBlob.ReadInt32(716))
        Me.Label5.Name = ResourceLookup.GetText(2286)
        Me.Label5.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(720), ResourceBlob.ReadInt32(724))
        Me.Label5.TabIndex = ResourceBlob.ReadInt32(728)
        Me.Label5.Text = ResourceLookup.GetText(2311)
        '
        'Label6
        '
        Me.Label6.AutoSize = ResourceBlob.ReadInt32(732) <> 0
        Me.Label6.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(736), ResourceBlob.ReadInt32(740))
        Me.Label6.Name = ResourceLookup.GetText(2336)
        Me.Label6.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(744), ResourceBlob.ReadInt32(748))
        Me.Label6.TabIndex = ResourceBlob.ReadInt32(752)
        Me.Label6.Text = ResourceLookup.GetText(2365)
        '
        'Label7
        '
        Me.Label7.AutoSize = ResourceBlob.ReadInt32(756) <> 0
        Me.Label7.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(760), ResourceBlob.ReadInt32(764))
        Me.Label7.Name = ResourceLookup.GetText(2382)
        Me.Label7.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(768), ResourceBlob.ReadInt32(772))
        Me.Label7.TabIndex = ResourceBlob.ReadInt32(776)
        Me.Label7.Text = ResourceLookup.GetText(2417)
        '
        'Label8
        '
        Me.Label8.AutoSize = ResourceBlob.ReadInt32(780) <> 0
        Me.Label8.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(784), ResourceBlob.ReadInt32(788))
        Me.Label8.Name = ResourceLookup.GetText(2432)
        Me.Label8.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(792), ResourceBlob.ReadInt32(796))
        Me.Label8.TabIndex = ResourceBlob.ReadInt32(800)
        Me.Label8.Text = ResourceLookup.GetText(2417)
        '
        'Label9
        '
        Me.Label9.Anchor = CType(ResourceBlob.ReadInt32(804), System.Windows.Forms.AnchorStyles)
        Me.Label9.BorderStyle = CType(ResourceBlob.ReadInt32(808), System.Windows.Forms.BorderStyle)
        Me.Label9.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(812), ResourceBlob.ReadInt32(816))
        Me.Label9.Name = ResourceLookup.GetText(2467)
        Me.Label9.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(820), ResourceBlob.ReadInt32(824))
        Me.Label9.TabIndex = ResourceBlob.ReadInt32(828)
        '
        'Label10
        '
        Me.Label10.Anchor = CType(ResourceBlob.ReadInt32(832), System.Windows.Forms.AnchorStyles)
        Me.Label10.BorderStyle = CType(ResourceBlob.ReadInt32(836), System.Windows.Forms.BorderStyle)
        Me.Label10.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(840), ResourceBlob.ReadInt32(844))
        Me.Label10.Name = ResourceLookup.GetText(2494)
        Me.Label10.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(848), ResourceBlob.ReadInt32(852))
        Me.Label10.TabIndex = ResourceBlob.ReadInt32(856)
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(860), ResourceBlob.ReadInt32(864))
        Me.TextBox2.MaxLength = ResourceBlob.ReadInt32(868)
        Me.TextBox2.Name = ResourceLookup.GetText(2521)
        Me.TextBox2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(872), ResourceBlob.ReadInt32(876))
        Me.TextBox2.TabIndex = ResourceBlob.ReadInt32(880)
        '
        'Label11
        '
        Me.Label11.AutoSize = ResourceBlob.ReadInt32(884) <> 0
        Me.Label11.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(888), ResourceBlob.ReadInt32(892))
        Me.Label11.Name = ResourceLookup.GetText(2542)
        Me.Label11.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(896), ResourceBlob.ReadInt32(900))
        Me.Label11.TabIndex = ResourceBlob.ReadInt32(904)
        Me.Label11.Text = ResourceLookup.GetText(2563)
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(908), ResourceBlob.ReadInt32(912))
        Me.TextBox3.MaxLength = ResourceBlob.ReadInt32(916)
        Me.TextBox3.Name = ResourceLookup.GetText(2582)
        Me.TextBox3.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(920), ResourceBlob.ReadInt32(924))
        Me.TextBox3.TabIndex = ResourceBlob.ReadInt32(928)
        '
        'Label12
        '
        Me.Label12.AutoSize = ResourceBlob.ReadInt32(932) <> 0
        Me.Label12.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(936), ResourceBlob.ReadInt32(940))
        Me.Label12.Name = ResourceLookup.GetText(2605)
        Me.Label12.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(944), ResourceBlob.ReadInt32(948))
        Me.Label12.TabIndex = ResourceBlob.ReadInt32(952)
        Me.Label12.Text = ResourceLookup.GetText(2628)
        '
        'Label13
        '
        Me.Label13.AutoSize = ResourceBlob.ReadInt32(956) <> 0
        Me.Label13.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(960), ResourceBlob.ReadInt32(964))
        Me.Label13.Name = ResourceLookup.GetText(2649)
        Me.Label13.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(968), ResourceBlob.ReadInt32(972))
        Me.Label13.TabIndex = ResourceBlob.ReadInt32(976)
        Me.Label13.Text = ResourceLookup.GetText(2666)
        '
        'Label14
        '
        Me.Label14.AutoSize = ResourceBlob.ReadInt32(980) <> 0
        Me.Label14.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(984), ResourceBlob.ReadInt32(988))
        Me.Label14.Name = ResourceLookup.GetText(2679)
        Me.Label14.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(992), ResourceBlob.ReadInt32(996))
        Me.Label14.TabIndex = ResourceBlob.ReadInt32(1000)
        Me.Label14.Text = ResourceLookup.GetText(2708)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = ResourceBlob.ReadInt32(1004) <> 0
        Me.CheckBox1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1008), ResourceBlob.ReadInt32(1012))
        Me.CheckBox1.Name = ResourceLookup.GetText(2737)
        Me.CheckBox1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1016), ResourceBlob.ReadInt32(1020))
        Me.CheckBox1.TabIndex = ResourceBlob.ReadInt32(1024)
        Me.CheckBox1.Text = ResourceLookup.GetText(2772)
        Me.CheckBox1.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1028) <> 0
        '
        'Button5
        '
        Me.Button5.Anchor = CType(ResourceBlob.ReadInt32(1032), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1036), CType(ResourceBlob.ReadInt32(1040), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1044), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1048), Byte))
        Me.Button5.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1052), ResourceBlob.ReadInt32(1056))
        Me.Button5.Name = ResourceLookup.GetText(2807)
        Me.Button5.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1060), ResourceBlob.ReadInt32(1064))
        Me.Button5.TabIndex = ResourceBlob.ReadInt32(1068)
        Me.Button5.Text = ResourceLookup.GetText(2842)
        Me.Button5.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1072) <> 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(ResourceBlob.ReadInt32(1076), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1080), ResourceBlob.ReadInt32(1084))
        Me.TabControl1.Name = ResourceLookup.GetText(2863)
        Me.TabControl1.SelectedIndex = ResourceBlob.ReadInt32(1088)
        Me.TabControl1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1092), ResourceBlob.ReadInt32(1096))
        Me.TabControl1.TabIndex = ResourceBlob.ReadInt32(1100)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1104), ResourceBlob.ReadInt32(1108))
        Me.TabPage1.Name = ResourceLookup.GetText(2880)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(ResourceBlob.ReadInt32(1112))
        Me.TabPage1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1116), ResourceBlob.ReadInt32(1120))
        Me.TabPage1.TabIndex = ResourceBlob.ReadInt32(1124)
        Me.TabPage1.Text = ResourceLookup.GetText(2917)
        Me.TabPage1.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1128) <> 0
        '
        'Label15
        '
        Me.Label15.AutoSize = ResourceBlob.ReadInt32(1132) <> 0
        Me.Label15.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1136), CType(ResourceBlob.ReadInt32(1140), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1144), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1148), Byte))
        Me.Label15.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1152), ResourceBlob.ReadInt32(1156))
        Me.Label15.Name = ResourceLookup.GetText(2950)
        Me.Label15.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1160), ResourceBlob.ReadInt32(1164))
        Me.Label15.TabIndex = ResourceBlob.ReadInt32(1168)
        Me.Label15.Text = ResourceLookup.GetText(2993)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.ListView1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1172), ResourceBlob.ReadInt32(1176))
        Me.TabPage2.Name = ResourceLookup.GetText(3010)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(ResourceBlob.ReadInt32(1180))
        Me.TabPage2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1184), ResourceBlob.ReadInt32(1188))
        Me.TabPage2.TabIndex = ResourceBlob.ReadInt32(1192)
        Me.TabPage2.Text = ResourceLookup.GetText(3033)
        Me.TabPage2.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1196) <> 0
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(ResourceBlob.ReadInt32(1200), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = ResourceBlob.ReadInt32(1216) <> 0
        Me.ListView1.GridLines = ResourceBlob.ReadInt32(1220) <> 0
        Me.ListView1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1224), ResourceBlob.ReadInt32(1228))
        Me.ListView1.Name = ResourceLookup.GetText(3052)
        Me.ListView1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1232), ResourceBlob.ReadInt32(1236))
        Me.ListView1.TabIndex = ResourceBlob.ReadInt32(1240)
        Me.ListView1.UseCompatibleStateImageBehavior = ResourceBlob.ReadInt32(1244) <> 0
        Me.ListView1.View = CType(ResourceBlob.ReadInt32(1248), System.Windows.Forms.View)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ResourceLookup.GetText(3077)
        Me.ColumnHeader1.Width = ResourceBlob.ReadInt32(1252)
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ResourceLookup.GetText(3090)
        Me.ColumnHeader2.TextAlign = CType(ResourceBlob.ReadInt32(1256), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader2.Width = ResourceBlob.ReadInt32(1260)
        '
        'Label16
        '
        Me.Label16.AutoSize = ResourceBlob.ReadInt32(1264) <> 0
        Me.Label16.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1268), CType(ResourceBlob.ReadInt32(1272), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1276), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1280), Byte))
        Me.Label16.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1284), ResourceBlob.ReadInt32(1288))
        Me.Label16.Name = ResourceLookup.GetText(3101)
        Me.Label16.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1292), ResourceBlob.ReadInt32(1296))
        Me.Label16.TabIndex = ResourceBlob.ReadInt32(1300)
        Me.Label16.Text = ResourceLookup.GetText(3132)
        '
        'Label17
        '
        Me.Label17.AutoSize = ResourceBlob.ReadInt32(1304) <> 0
        Me.Label17.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1308), CType(ResourceBlob.ReadInt32(1312), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1316), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1320), Byte))
        Me.Label17.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1324), ResourceBlob.ReadInt32(1328))
        Me.Label17.Name = ResourceLookup.GetText(3135)
        Me.Label17.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1332), ResourceBlob.ReadInt32(1336))
        Me.Label17.TabIndex = ResourceBlob.ReadInt32(1340)
        Me.Label17.Text = ResourceLookup.GetText(3148)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(ResourceBlob.ReadSingle(1344), ResourceBlob.ReadSingle(1348))
        Me.AutoScaleMode = CType(ResourceBlob.ReadInt32(1352), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(ResourceBlob.ReadInt32(1356), ResourceBlob.ReadInt32(1360))
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = CType(ResourceBlob.ReadInt32(1364), System.Windows.Forms.FormBorderStyle)
        Me.Icon = CType(resources.GetObject(ResourceLookup.GetText(3169)), System.Drawing.Icon)
        Me.Name = ResourceLookup.GetText(3190)
        Me.Text = ResourceLookup.GetText(3205)
        Me.StatusStrip1.ResumeLayout(ResourceBlob.ReadInt32(1368) <> 0)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(ResourceBlob.ReadInt32(1372) <> 0)
        Me.TabPage1.ResumeLayout(ResourceBlob.ReadInt32(1376) <> 0)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(ResourceBlob.ReadInt32(1380) <> 0)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(ResourceBlob.ReadInt32(1384) <> 0)

    End Sub

End Class
