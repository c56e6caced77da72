Imports Singletons

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnReadTagsStartStop = New System.Windows.Forms.Button()
        Me.txtItemNumber = New System.Windows.Forms.TextBox()
        Me.btnWriteTag = New System.Windows.Forms.Button()
        Me.lblItemNumber = New System.Windows.Forms.Label()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslRG900Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslCurrentShift = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslHostStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblNextTagId = New System.Windows.Forms.Label()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnTagInitStartStop = New System.Windows.Forms.Button()
        Me.lblMessageValue = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblLastTagId = New System.Windows.Forms.Label()
        Me.lblResultValue = New System.Windows.Forms.Label()
        Me.lblNextTagIdValue = New System.Windows.Forms.Label()
        Me.lblLastTagIdValue = New System.Windows.Forms.Label()
        Me.lblSeparator1 = New System.Windows.Forms.Label()
        Me.lblSeparator2 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblCountStatus = New System.Windows.Forms.Label()
        Me.chkTagRewriteMode = New System.Windows.Forms.CheckBox()
        Me.btnClearInventory = New System.Windows.Forms.Button()
        Me.tmrInventoryColorUpdate = New System.Windows.Forms.Timer(Me._components)
        Me.tbcModes = New System.Windows.Forms.TabControl()
        Me.tbpTagInitializing = New System.Windows.Forms.TabPage()
        Me.lblItemNumDescription = New System.Windows.Forms.Label()
        Me.tbpReadTags = New System.Windows.Forms.TabPage()
        Me.lvwInventory = New System.Windows.Forms.ListView()
        Me.colTagId = New System.Windows.Forms.ColumnHeader()
        Me.colCount = New System.Windows.Forms.ColumnHeader()
        Me.lblReadTagCount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbRead = New System.Windows.Forms.ProgressBar()
        Me.StatusStrip.SuspendLayout()
        Me.tbcModes.SuspendLayout()
        Me.tbpTagInitializing.SuspendLayout()
        Me.tbpReadTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReadTagsStartStop
        '
        Me.btnReadTagsStartStop.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(316), CType(ResourceBlob.ReadInt32(320), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(324), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(328), Byte))
        Me.btnReadTagsStartStop.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(332), ResourceBlob.ReadInt32(336))
        Me.btnReadTagsStartStop.Name = ResourceLookup.GetText(1649)
        Me.btnReadTagsStartStop.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(340), ResourceBlob.ReadInt32(344))
        Me.btnReadTagsStartStop.TabIndex = ResourceBlob.ReadInt32(348)
        Me.btnReadTagsStartStop.Text = ResourceLookup.GetText(1690)
        Me.btnReadTagsStartStop.UseVisualStyleBackColor = ResourceBlob.ReadInt32(352) <> 0
        '
        'txtItemNumber
        '
        Me.txtItemNumber.CharacterCasing = CType(ResourceBlob.ReadInt32(356), System.Windows.Forms.CharacterCasing)
        Me.txtItemNumber.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(360), ResourceBlob.ReadInt32(364))
        Me.txtItemNumber.MaxLength = ResourceBlob.ReadInt32(368)
        Me.txtItemNumber.Name = ResourceLookup.GetText(1701)
        Me.txtItemNumber.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(372), ResourceBlob.ReadInt32(376))
        Me.txtItemNumber.TabIndex = ResourceBlob.ReadInt32(380)
        '
        'btnWriteTag
        '
        Me.btnWriteTag.Anchor = CType(ResourceBlob.ReadInt32(384), System.Windows.Forms.AnchorStyles)
        Me.btnWriteTag.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(388), CType(ResourceBlob.ReadInt32(392), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(396), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(400), Byte))
        Me.btnWriteTag.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(404), ResourceBlob.ReadInt32(408))
        Me.btnWriteTag.Name = ResourceLookup.GetText(1728)
        Me.btnWriteTag.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(412), ResourceBlob.ReadInt32(416))
        Me.btnWriteTag.TabIndex = ResourceBlob.ReadInt32(420)
        Me.btnWriteTag.Text = ResourceLookup.GetText(1751)
        Me.btnWriteTag.UseVisualStyleBackColor = ResourceBlob.ReadInt32(424) <> 0
        '
        'lblItemNumber
        '
        Me.lblItemNumber.AutoSize = ResourceBlob.ReadInt32(428) <> 0
        Me.lblItemNumber.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(432), ResourceBlob.ReadInt32(436))
        Me.lblItemNumber.Name = ResourceLookup.GetText(1772)
        Me.lblItemNumber.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(440), ResourceBlob.ReadInt32(444))
        Me.lblItemNumber.TabIndex = ResourceBlob.ReadInt32(448)
        Me.lblItemNumber.Text = ResourceLookup.GetText(1799)
        '
        'StatusStrip
        '
        Me.StatusStrip.AutoSize = ResourceBlob.ReadInt32(452) <> 0
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslRG900Status, Me.tsslCurrentShift, Me.tsslHostStatus})
        Me.StatusStrip.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(472), ResourceBlob.ReadInt32(476))
        Me.StatusStrip.Name = ResourceLookup.GetText(1826)
        Me.StatusStrip.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(480), ResourceBlob.ReadInt32(484))
        Me.StatusStrip.TabIndex = ResourceBlob.ReadInt32(488)
        Me.StatusStrip.Text = ResourceLookup.GetText(1849)
        '
        'tsslRG900Status
        '
        Me.tsslRG900Status.AutoSize = ResourceBlob.ReadInt32(492) <> 0
        Me.tsslRG900Status.BorderSides = CType(ResourceBlob.ReadInt32(496), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslRG900Status.BorderStyle = CType(ResourceBlob.ReadInt32(500), System.Windows.Forms.Border3DStyle)
        Me.tsslRG900Status.Name = ResourceLookup.GetText(1874)
        Me.tsslRG900Status.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(504), ResourceBlob.ReadInt32(508))
        Me.tsslRG900Status.Text = ResourceLookup.GetText(1905)
        Me.tsslRG900Status.TextAlign = CType(ResourceBlob.ReadInt32(512), System.Drawing.ContentAlignment)
        '
        'tsslCurrentShift
        '
        Me.tsslCurrentShift.AutoSize = ResourceBlob.ReadInt32(516) <> 0
        Me.tsslCurrentShift.BorderSides = CType(ResourceBlob.ReadInt32(520), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslCurrentShift.BorderStyle = CType(ResourceBlob.ReadInt32(524), System.Windows.Forms.Border3DStyle)
        Me.tsslCurrentShift.ImageAlign = CType(ResourceBlob.ReadInt32(528), System.Drawing.ContentAlignment)
        Me.tsslCurrentShift.Name = ResourceLookup.GetText(1924)
        Me.tsslCurrentShift.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(532), ResourceBlob.ReadInt32(536))
        Me.tsslCurrentShift.Text = ResourceLookup.GetText(1953)
        Me.tsslCurrentShift.TextAlign = CType(ResourceBlob.ReadInt32(540), System.Drawing.ContentAlignment)
        '
        'tsslHostStatus
        '
        Me.tsslHostStatus.AutoSize = ResourceBlob.ReadInt32(544) <> 0
        Me.tsslHostStatus.BorderSides = CType(ResourceBlob.ReadInt32(548), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslHostStatus.BorderStyle = CType(ResourceBlob.ReadInt32(552), System.Windows.Forms.Border3DStyle)
        Me.tsslHostStatus.Name = ResourceLookup.GetText(1968)
        Me.tsslHostStatus.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(556), ResourceBlob.ReadInt32(560))
        Me.tsslHostStatus.Text = ResourceLookup.GetText(2001)
        Me.tsslHostStatus.TextAlign = CType(ResourceBlob.ReadInt32(564), System.Drawing.ContentAlignment)
        '
        'lblNextTagId
        '
        Me.lblNextTagId.AutoSize = ResourceBlob.ReadInt32(568) <> 0
        Me.lblNextTagId.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(572), ResourceBlob.ReadInt32(576))
        Me.lblNextTagId.Name = ResourceLookup.GetText(2062)
        Me.lblNextTagId.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(580), ResourceBlob.ReadInt32(584))
        Me.lblNextTagId.TabIndex = ResourceBlob.ReadInt32(588)
        Me.lblNextTagId.Text = ResourceLookup.GetText(2087)
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType(ResourceBlob.ReadInt32(592), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(596), ResourceBlob.ReadInt32(600))
        Me.btnOptions.Name = ResourceLookup.GetText(2112)
        Me.btnOptions.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(604), ResourceBlob.ReadInt32(608))
        Me.btnOptions.TabIndex = ResourceBlob.ReadInt32(612)
        Me.btnOptions.Text = ResourceLookup.GetText(2133)
        Me.btnOptions.UseVisualStyleBackColor = ResourceBlob.ReadInt32(616) <> 0
        '
        'btnTagInitStartStop
        '
        Me.btnTagInitStartStop.Anchor = CType(ResourceBlob.ReadInt32(620), System.Windows.Forms.AnchorStyles)
        Me.btnTagInitStartStop.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(624), CType(ResourceBlob.ReadInt32(628), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(632), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(636), Byte))
        Me.btnTagInitStartStop.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(640), ResourceBlob.ReadInt32(644))
        Me.btnTagInitStartStop.Name = ResourceLookup.GetText(2150)
        Me.btnTagInitStartStop.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(648), ResourceBlob.ReadInt32(652))
        Me.btnTagInitStartStop.TabIndex = ResourceBlob.ReadInt32(656)
        Me.btnTagInitStartStop.Text = ResourceLookup.GetText(2189)
        Me.btnTagInitStartStop.UseVisualStyleBackColor = ResourceBlob.ReadInt32(660) <> 0
        '
        'lblMessageValue
        '
        Me.lblMessageValue.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(664), ResourceBlob.ReadInt32(668))
        Me.lblMessageValue.Name = ResourceLookup.GetText(2202)
        Me.lblMessageValue.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(672), ResourceBlob.ReadInt32(676))
        Me.lblMessageValue.TabIndex = ResourceBlob.ReadInt32(680)
        Me.lblMessageValue.Text = ResourceLookup.GetText(2233)
        '
        'lblResult
        '
        Me.lblResult.AutoSize = ResourceBlob.ReadInt32(684) <> 0
        Me.lblResult.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(688), ResourceBlob.ReadInt32(692))
        Me.lblResult.Name = ResourceLookup.GetText(2252)
        Me.lblResult.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(696), ResourceBlob.ReadInt32(700))
        Me.lblResult.TabIndex = ResourceBlob.ReadInt32(704)
        Me.lblResult.Text = ResourceLookup.GetText(2271)
        '
        'lblLastTagId
        '
        Me.lblLastTagId.AutoSize = ResourceBlob.ReadInt32(708) <> 0
        Me.lblLastTagId.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(712), ResourceBlob.ReadInt32(716))
        Me.lblLastTagId.Name = ResourceLookup.GetText(2286)
        Me.lblLastTagId.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(720), ResourceBlob.ReadInt32(724))
        Me.lblLastTagId.TabIndex = ResourceBlob.ReadInt32(728)
        Me.lblLastTagId.Text = ResourceLookup.GetText(2311)
        '
        'lblResultValue
        '
        Me.lblResultValue.AutoSize = ResourceBlob.ReadInt32(732) <> 0
        Me.lblResultValue.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(736), ResourceBlob.ReadInt32(740))
        Me.lblResultValue.Name = ResourceLookup.GetText(2336)
        Me.lblResultValue.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(744), ResourceBlob.ReadInt32(748))
        Me.lblResultValue.TabIndex = ResourceBlob.ReadInt32(752)
        Me.lblResultValue.Text = ResourceLookup.GetText(2365)
        '
        'lblNextTagIdValue
        '
        Me.lblNextTagIdValue.AutoSize = ResourceBlob.ReadInt32(756) <> 0
        Me.lblNextTagIdValue.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(760), ResourceBlob.ReadInt32(764))
        Me.lblNextTagIdValue.Name = ResourceLookup.GetText(2382)
        Me.lblNextTagIdValue.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(768), ResourceBlob.ReadInt32(772))
        Me.lblNextTagIdValue.TabIndex = ResourceBlob.ReadInt32(776)
        Me.lblNextTagIdValue.Text = ResourceLookup.GetText(2417)
        '
        'lblLastTagIdValue
        '
        Me.lblLastTagIdValue.AutoSize = ResourceBlob.ReadInt32(780) <> 0
        Me.lblLastTagIdValue.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(784), ResourceBlob.ReadInt32(788))
        Me.lblLastTagIdValue.Name = ResourceLookup.GetText(2432)
        Me.lblLastTagIdValue.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(792), ResourceBlob.ReadInt32(796))
        Me.lblLastTagIdValue.TabIndex = ResourceBlob.ReadInt32(800)
        Me.lblLastTagIdValue.Text = ResourceLookup.GetText(2417)
        '
        'lblSeparator1
        '
        Me.lblSeparator1.Anchor = CType(ResourceBlob.ReadInt32(804), System.Windows.Forms.AnchorStyles)
        Me.lblSeparator1.BorderStyle = CType(ResourceBlob.ReadInt32(808), System.Windows.Forms.BorderStyle)
        Me.lblSeparator1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(812), ResourceBlob.ReadInt32(816))
        Me.lblSeparator1.Name = ResourceLookup.GetText(2467)
        Me.lblSeparator1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(820), ResourceBlob.ReadInt32(824))
        Me.lblSeparator1.TabIndex = ResourceBlob.ReadInt32(828)
        '
        'lblSeparator2
        '
        Me.lblSeparator2.Anchor = CType(ResourceBlob.ReadInt32(832), System.Windows.Forms.AnchorStyles)
        Me.lblSeparator2.BorderStyle = CType(ResourceBlob.ReadInt32(836), System.Windows.Forms.BorderStyle)
        Me.lblSeparator2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(840), ResourceBlob.ReadInt32(844))
        Me.lblSeparator2.Name = ResourceLookup.GetText(2494)
        Me.lblSeparator2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(848), ResourceBlob.ReadInt32(852))
        Me.lblSeparator2.TabIndex = ResourceBlob.ReadInt32(856)
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(860), ResourceBlob.ReadInt32(864))
        Me.txtComment.MaxLength = ResourceBlob.ReadInt32(868)
        Me.txtComment.Name = ResourceLookup.GetText(2521)
        Me.txtComment.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(872), ResourceBlob.ReadInt32(876))
        Me.txtComment.TabIndex = ResourceBlob.ReadInt32(880)
        '
        'lblComment
        '
        Me.lblComment.AutoSize = ResourceBlob.ReadInt32(884) <> 0
        Me.lblComment.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(888), ResourceBlob.ReadInt32(892))
        Me.lblComment.Name = ResourceLookup.GetText(2542)
        Me.lblComment.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(896), ResourceBlob.ReadInt32(900))
        Me.lblComment.TabIndex = ResourceBlob.ReadInt32(904)
        Me.lblComment.Text = ResourceLookup.GetText(2563)
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(908), ResourceBlob.ReadInt32(912))
        Me.txtQuantity.MaxLength = ResourceBlob.ReadInt32(916)
        Me.txtQuantity.Name = ResourceLookup.GetText(2582)
        Me.txtQuantity.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(920), ResourceBlob.ReadInt32(924))
        Me.txtQuantity.TabIndex = ResourceBlob.ReadInt32(928)
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = ResourceBlob.ReadInt32(932) <> 0
        Me.lblQuantity.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(936), ResourceBlob.ReadInt32(940))
        Me.lblQuantity.Name = ResourceLookup.GetText(2605)
        Me.lblQuantity.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(944), ResourceBlob.ReadInt32(948))
        Me.lblQuantity.TabIndex = ResourceBlob.ReadInt32(952)
        Me.lblQuantity.Text = ResourceLookup.GetText(2628)
        '
        'lblCount
        '
        Me.lblCount.AutoSize = ResourceBlob.ReadInt32(956) <> 0
        Me.lblCount.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(960), ResourceBlob.ReadInt32(964))
        Me.lblCount.Name = ResourceLookup.GetText(2649)
        Me.lblCount.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(968), ResourceBlob.ReadInt32(972))
        Me.lblCount.TabIndex = ResourceBlob.ReadInt32(976)
        Me.lblCount.Text = ResourceLookup.GetText(2666)
        '
        'lblCountStatus
        '
        Me.lblCountStatus.AutoSize = ResourceBlob.ReadInt32(980) <> 0
        Me.lblCountStatus.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(984), ResourceBlob.ReadInt32(988))
        Me.lblCountStatus.Name = ResourceLookup.GetText(2679)
        Me.lblCountStatus.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(992), ResourceBlob.ReadInt32(996))
        Me.lblCountStatus.TabIndex = ResourceBlob.ReadInt32(1000)
        Me.lblCountStatus.Text = ResourceLookup.GetText(2708)
        '
        'chkTagRewriteMode
        '
        Me.chkTagRewriteMode.AutoSize = ResourceBlob.ReadInt32(1004) <> 0
        Me.chkTagRewriteMode.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1008), ResourceBlob.ReadInt32(1012))
        Me.chkTagRewriteMode.Name = ResourceLookup.GetText(2737)
        Me.chkTagRewriteMode.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1016), ResourceBlob.ReadInt32(1020))
        Me.chkTagRewriteMode.TabIndex = ResourceBlob.ReadInt32(1024)
        Me.chkTagRewriteMode.Text = ResourceLookup.GetText(2772)
        Me.chkTagRewriteMode.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1028) <> 0
        '
        'btnClearInventory
        '
        Me.btnClearInventory.Anchor = CType(ResourceBlob.ReadInt32(1032), System.Windows.Forms.AnchorStyles)
        Me.btnClearInventory.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1036), CType(ResourceBlob.ReadInt32(1040), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1044), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1048), Byte))
        Me.btnClearInventory.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1052), ResourceBlob.ReadInt32(1056))
        Me.btnClearInventory.Name = ResourceLookup.GetText(2807)
        Me.btnClearInventory.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1060), ResourceBlob.ReadInt32(1064))
        Me.btnClearInventory.TabIndex = ResourceBlob.ReadInt32(1068)
        Me.btnClearInventory.Text = ResourceLookup.GetText(2842)
        Me.btnClearInventory.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1072) <> 0
        '
        'tbcModes
        '
        Me.tbcModes.Anchor = CType(ResourceBlob.ReadInt32(1076), System.Windows.Forms.AnchorStyles)
        Me.tbcModes.Controls.Add(Me.tbpTagInitializing)
        Me.tbcModes.Controls.Add(Me.tbpReadTags)
        Me.tbcModes.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1080), ResourceBlob.ReadInt32(1084))
        Me.tbcModes.Name = ResourceLookup.GetText(2863)
        Me.tbcModes.SelectedIndex = ResourceBlob.ReadInt32(1088)
        Me.tbcModes.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1092), ResourceBlob.ReadInt32(1096))
        Me.tbcModes.TabIndex = ResourceBlob.ReadInt32(1100)
        '
        'tbpTagInitializing
        '
        Me.tbpTagInitializing.Controls.Add(Me.lblItemNumDescription)
        Me.tbpTagInitializing.Controls.Add(Me.lblItemNumber)
        Me.tbpTagInitializing.Controls.Add(Me.lblMessageValue)
        Me.tbpTagInitializing.Controls.Add(Me.chkTagRewriteMode)
        Me.tbpTagInitializing.Controls.Add(Me.lblLastTagIdValue)
        Me.tbpTagInitializing.Controls.Add(Me.lblLastTagId)
        Me.tbpTagInitializing.Controls.Add(Me.txtItemNumber)
        Me.tbpTagInitializing.Controls.Add(Me.lblResultValue)
        Me.tbpTagInitializing.Controls.Add(Me.lblComment)
        Me.tbpTagInitializing.Controls.Add(Me.lblResult)
        Me.tbpTagInitializing.Controls.Add(Me.txtComment)
        Me.tbpTagInitializing.Controls.Add(Me.btnWriteTag)
        Me.tbpTagInitializing.Controls.Add(Me.lblQuantity)
        Me.tbpTagInitializing.Controls.Add(Me.lblNextTagIdValue)
        Me.tbpTagInitializing.Controls.Add(Me.txtQuantity)
        Me.tbpTagInitializing.Controls.Add(Me.lblCountStatus)
        Me.tbpTagInitializing.Controls.Add(Me.btnTagInitStartStop)
        Me.tbpTagInitializing.Controls.Add(Me.lblCount)
        Me.tbpTagInitializing.Controls.Add(Me.lblSeparator1)
        Me.tbpTagInitializing.Controls.Add(Me.lblNextTagId)
        Me.tbpTagInitializing.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1104), ResourceBlob.ReadInt32(1108))
        Me.tbpTagInitializing.Name = ResourceLookup.GetText(2880)
        Me.tbpTagInitializing.Padding = New System.Windows.Forms.Padding(ResourceBlob.ReadInt32(1112))
        Me.tbpTagInitializing.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1116), ResourceBlob.ReadInt32(1120))
        Me.tbpTagInitializing.TabIndex = ResourceBlob.ReadInt32(1124)
        Me.tbpTagInitializing.Text = ResourceLookup.GetText(2917)
        Me.tbpTagInitializing.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1128) <> 0
        '
        'lblItemNumDescription
        '
        Me.lblItemNumDescription.AutoSize = ResourceBlob.ReadInt32(1132) <> 0
        Me.lblItemNumDescription.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1136), CType(ResourceBlob.ReadInt32(1140), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1144), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1148), Byte))
        Me.lblItemNumDescription.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1152), ResourceBlob.ReadInt32(1156))
        Me.lblItemNumDescription.Name = ResourceLookup.GetText(2950)
        Me.lblItemNumDescription.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1160), ResourceBlob.ReadInt32(1164))
        Me.lblItemNumDescription.TabIndex = ResourceBlob.ReadInt32(1168)
        Me.lblItemNumDescription.Text = ResourceLookup.GetText(2993)
        '
        'tbpReadTags
        '
        Me.tbpReadTags.Controls.Add(Me.lblReadTagCount)
        Me.tbpReadTags.Controls.Add(Me.Label4)
        Me.tbpReadTags.Controls.Add(Me.lvwInventory)
        Me.tbpReadTags.Controls.Add(Me.btnReadTagsStartStop)
        Me.tbpReadTags.Controls.Add(Me.btnClearInventory)
        Me.tbpReadTags.Controls.Add(Me.pbRead)
        Me.tbpReadTags.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1172), ResourceBlob.ReadInt32(1176))
        Me.tbpReadTags.Name = ResourceLookup.GetText(3010)
        Me.tbpReadTags.Padding = New System.Windows.Forms.Padding(ResourceBlob.ReadInt32(1180))
        Me.tbpReadTags.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1184), ResourceBlob.ReadInt32(1188))
        Me.tbpReadTags.TabIndex = ResourceBlob.ReadInt32(1192)
        Me.tbpReadTags.Text = ResourceLookup.GetText(3033)
        Me.tbpReadTags.UseVisualStyleBackColor = ResourceBlob.ReadInt32(1196) <> 0
        '
        'lvwInventory
        '
        Me.lvwInventory.Anchor = CType(ResourceBlob.ReadInt32(1200), System.Windows.Forms.AnchorStyles)
        Me.lvwInventory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTagId, Me.colCount})
        Me.lvwInventory.FullRowSelect = ResourceBlob.ReadInt32(1216) <> 0
        Me.lvwInventory.GridLines = ResourceBlob.ReadInt32(1220) <> 0
        Me.lvwInventory.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1224), ResourceBlob.ReadInt32(1228))
        Me.lvwInventory.Name = ResourceLookup.GetText(3052)
        Me.lvwInventory.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1232), ResourceBlob.ReadInt32(1236))
        Me.lvwInventory.TabIndex = ResourceBlob.ReadInt32(1240)
        Me.lvwInventory.UseCompatibleStateImageBehavior = ResourceBlob.ReadInt32(1244) <> 0
        Me.lvwInventory.View = CType(ResourceBlob.ReadInt32(1248), System.Windows.Forms.View)
        '
        'colTagId
        '
        Me.colTagId.Text = ResourceLookup.GetText(3077)
        Me.colTagId.Width = ResourceBlob.ReadInt32(1252)
        '
        'colCount
        '
        Me.colCount.Text = ResourceLookup.GetText(3090)
        Me.colCount.TextAlign = CType(ResourceBlob.ReadInt32(1256), System.Windows.Forms.HorizontalAlignment)
        Me.colCount.Width = ResourceBlob.ReadInt32(1260)
        '
        'lblReadTagCount
        '
        Me.lblReadTagCount.AutoSize = ResourceBlob.ReadInt32(1264) <> 0
        Me.lblReadTagCount.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1268), CType(ResourceBlob.ReadInt32(1272), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1276), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1280), Byte))
        Me.lblReadTagCount.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1284), ResourceBlob.ReadInt32(1288))
        Me.lblReadTagCount.Name = ResourceLookup.GetText(3101)
        Me.lblReadTagCount.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1292), ResourceBlob.ReadInt32(1296))
        Me.lblReadTagCount.TabIndex = ResourceBlob.ReadInt32(1300)
        Me.lblReadTagCount.Text = ResourceLookup.GetText(3132)
        '
        'Label4
        '
        Me.Label4.AutoSize = ResourceBlob.ReadInt32(1304) <> 0
        Me.Label4.Font = New System.Drawing.Font(ResourceLookup.GetText(1608), ResourceBlob.ReadSingle(1308), CType(ResourceBlob.ReadInt32(1312), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(1316), System.Drawing.GraphicsUnit), CType(ResourceBlob.ReadInt32(1320), Byte))
        Me.Label4.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(1324), ResourceBlob.ReadInt32(1328))
        Me.Label4.Name = ResourceLookup.GetText(3135)
        Me.Label4.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(1332), ResourceBlob.ReadInt32(1336))
        Me.Label4.TabIndex = ResourceBlob.ReadInt32(1340)
        Me.Label4.Text = ResourceLookup.GetText(3148)
        '
        'pbRead
        '
        Me.pbRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbRead.Location = New System.Drawing.Point(470, 94)
        Me.pbRead.Name = "pbRead"
        Me.pbRead.Size = New System.Drawing.Size(130, 16)
        Me.pbRead.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbRead.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(ResourceBlob.ReadSingle(1344), ResourceBlob.ReadSingle(1348))
        Me.AutoScaleMode = CType(ResourceBlob.ReadInt32(1352), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(ResourceBlob.ReadInt32(1356), ResourceBlob.ReadInt32(1360))
        Me.Controls.Add(Me.tbcModes)
        Me.Controls.Add(Me.lblSeparator2)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = CType(ResourceBlob.ReadInt32(1364), System.Windows.Forms.FormBorderStyle)
        Me.Icon = CType(resources.GetObject(ResourceLookup.GetText(3169)), System.Drawing.Icon)
        Me.Name = ResourceLookup.GetText(3190)
        Me.Text = ResourceLookup.GetText(3205)
        Me.StatusStrip.ResumeLayout(ResourceBlob.ReadInt32(1368) <> 0)
        Me.StatusStrip.PerformLayout()
        Me.tbcModes.ResumeLayout(ResourceBlob.ReadInt32(1372) <> 0)
        Me.tbpTagInitializing.ResumeLayout(ResourceBlob.ReadInt32(1376) <> 0)
        Me.tbpTagInitializing.PerformLayout()
        Me.tbpReadTags.ResumeLayout(ResourceBlob.ReadInt32(1380) <> 0)
        Me.tbpReadTags.PerformLayout()
        Me.ResumeLayout(ResourceBlob.ReadInt32(1384) <> 0)

    End Sub

End Class
