Partial Class RESULTS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Submission")
        Me.btnOpenSub = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmbProjection = New System.Windows.Forms.ComboBox()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbDistrict = New System.Windows.Forms.ComboBox()
        Me.txtClient = New System.Windows.Forms.TextBox()
        Me.txtClientLoc = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Tree = New System.Windows.Forms.TreeView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnLoadOpen = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnLoadFC = New System.Windows.Forms.Button()
        Me.btnLoadSU = New System.Windows.Forms.Button()
        Me.txtLocationName = New System.Windows.Forms.TextBox()
        Me.txtMaxPermAccess = New System.Windows.Forms.TextBox()
        Me.txtGrossArea = New System.Windows.Forms.TextBox()
        Me.txtPrevSiteIndex = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtBGCSubZone = New System.Windows.Forms.TextBox()
        Me.txtBGCZone = New System.Windows.Forms.TextBox()
        Me.txtNetArea = New System.Windows.Forms.TextBox()
        Me.txtStandardUnitID = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtFC_RefYear = New System.Windows.Forms.TextBox()
        Me.txtFC_Area = New System.Windows.Forms.TextBox()
        Me.txtFC_LicenseeID = New System.Windows.Forms.TextBox()
        Me.txtFC_SUID = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnAddLayer = New System.Windows.Forms.Button()
        Me.btnAddSpecies = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtLYR_BasalArea = New System.Windows.Forms.TextBox()
        Me.txtLYR_TotalStems = New System.Windows.Forms.TextBox()
        Me.txtLYR_CrownClosure = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtSP_AverageHeight = New System.Windows.Forms.TextBox()
        Me.txtSP_AverageAge = New System.Windows.Forms.TextBox()
        Me.txtSP_SpeciesPercent = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtClientContact = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbValidate = New System.Windows.Forms.ComboBox()
        Me.txtSubDate = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbPrevStandType = New System.Windows.Forms.ComboBox()
        Me.cmbPrevSpecies2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbPrevSpecies1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbPrevHeightClass = New System.Windows.Forms.ComboBox()
        Me.cmbPrevStockClass = New System.Windows.Forms.ComboBox()
        Me.cmbPrevAgeClass = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbPrevSiteSource = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbOpenCatCode = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbExempt = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtLicenseeID = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtMaxSoilDisturbance = New System.Windows.Forms.TextBox()
        Me.txtStdRegimeID = New System.Windows.Forms.TextBox()
        Me.txtBGCPhase = New System.Windows.Forms.TextBox()
        Me.txtBGCVariant = New System.Windows.Forms.TextBox()
        Me.txtBGCSitePhase = New System.Windows.Forms.TextBox()
        Me.txtBGCSiteSeries = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbFC_ReserveObjectiveCd = New System.Windows.Forms.ComboBox()
        Me.cmbFC_ReserveTypeCode = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmbFC_StockingType = New System.Windows.Forms.ComboBox()
        Me.cmbFC_StockingStatus = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.grdLYR_Damage = New System.Windows.Forms.DataGridView()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cmbSP_Species = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.dgvNonMappable = New System.Windows.Forms.DataGridView()
        Me.cmbFC_SiteIndexSource = New System.Windows.Forms.ComboBox()
        Me.cmbFC_TreeCoverPatern = New System.Windows.Forms.ComboBox()
        Me.txtFC_ReEntryYr = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtLYR_WellSpaced = New System.Windows.Forms.TextBox()
        Me.txtLYR_FreeGrowing = New System.Windows.Forms.TextBox()
        Me.txtLYR_TotalWellSpaced = New System.Windows.Forms.TextBox()
        Me.cmbLYR_LayerCode = New System.Windows.Forms.ComboBox()
        Me.dgvTenure1 = New System.Windows.Forms.DataGridView()
        Me.License = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CBID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Prilicense = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnOpeningNoSpatial = New System.Windows.Forms.Button()
        Me.cmbActionCode = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtFCSiteIndex = New System.Windows.Forms.TextBox()
        Me.rdoOpeningID = New System.Windows.Forms.RadioButton()
        Me.rdoTenureKey = New System.Windows.Forms.RadioButton()
        Me.txtOpeningID = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtCutBlockID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCuttingPermit = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtLicenseNo = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btn8layers = New System.Windows.Forms.Button()
        Me.col1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDelete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvTenure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvNonMappable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLYR_Damage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(120, 10)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(120, 24)
        Me.txtEmail.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(255, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Phone"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(365, 10)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(120, 24)
        Me.txtPhone.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(500, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "District"
        '
        'cmbDistrict
        '
        Me.cmbDistrict.Items.AddRange(New Object() {"DCR                Campbell River Natural Resource District", "DCK                Chilliwack Natural Resource District", "DNI                 North Island / Central Coast Natural Resource District", "DHG               Haida Gwaii Natural Resource District", "DSI                  South Island Natural Resource District", "DSC                Sunshine Coast Natural Resource District", "DSQ                Sea to Sky Natural Resource District", "DFN               Fort Nelson Natural Resource District", "DJA                Fort St. James Natural Resource District", "DKM              Coast Mountain Natural Resource District", "DMK              Mackenzie Natural Resource District", "DND               Nadina Natural Resource District", "DPC               Peace Natural Resource District", "DPG               Prince George Natural Resource District", "DSS                Skeena Stikine Natural Resource District", "DVA              Vanderhoof Natural Resource District", "DMH             100 Mile House Natural Resource District", "DCS              Cascades Natural Resource District", "DCC              Cariboo-Chilcotin Natural Resource District", "DKA              Tompson Rivers Natural Resource District", "DOS              Okanagan Shuswap Natural Resource District", "DQU             Quesnel Natural Resource District", "DRM             Rocky Mountain Natural Resource District", "DSE              Selkirk Natural Resource District"})
        Me.cmbDistrict.Location = New System.Drawing.Point(610, 10)
        Me.cmbDistrict.Name = "cmbDistrict"
        Me.cmbDistrict.Size = New System.Drawing.Size(250, 24)
        Me.cmbDistrict.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(875, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Client"
        '
        'txtClient
        '
        Me.txtClient.Location = New System.Drawing.Point(985, 10)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(120, 24)
        Me.txtClient.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Client Location"
        '
        'txtClientLoc
        '
        Me.txtClientLoc.Location = New System.Drawing.Point(120, 45)
        Me.txtClientLoc.Name = "txtClientLoc"
        Me.txtClientLoc.Size = New System.Drawing.Size(120, 24)
        Me.txtClientLoc.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(255, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Licensee Contact"
        '
        'txtClientContact
        '
        Me.txtClientContact.Location = New System.Drawing.Point(365, 45)
        Me.txtClientContact.Name = "txtClientContact"
        Me.txtClientContact.Size = New System.Drawing.Size(120, 24)
        Me.txtClientContact.TabIndex = 11
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(500, 49)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 17)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Batch Reference Date"
        '
        'txtSubDate
        '
        Me.txtSubDate.Location = New System.Drawing.Point(610, 45)
        Me.txtSubDate.Name = "txtSubDate"
        Me.txtSubDate.Size = New System.Drawing.Size(120, 24)
        Me.txtSubDate.TabIndex = 13
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(745, 49)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 17)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Validation"
        '
        'cmbValidate
        '
        Me.cmbValidate.Items.AddRange(New Object() {"Validate only, no update     T", "Submit for update            F"})
        Me.cmbValidate.Location = New System.Drawing.Point(855, 45)
        Me.cmbValidate.Name = "cmbValidate"
        Me.cmbValidate.Size = New System.Drawing.Size(250, 24)
        Me.cmbValidate.TabIndex = 15
        Me.cmbValidate.SelectedIndex = 1
        '
        'btnOpenSub
        '
        Me.btnOpenSub.Location = New System.Drawing.Point(10, 80)
        Me.btnOpenSub.Name = "btnOpenSub"
        Me.btnOpenSub.Size = New System.Drawing.Size(170, 30)
        Me.btnOpenSub.TabIndex = 16
        Me.btnOpenSub.Text = "Open Submission"
        Me.btnOpenSub.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(195, 80)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(170, 30)
        Me.btnGenerate.TabIndex = 17
        Me.btnGenerate.Text = "Generate Submission"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Spatial:"
        '
        'btnLoadOpen
        '
        Me.btnLoadOpen.Location = New System.Drawing.Point(80, 10)
        Me.btnLoadOpen.Name = "btnLoadOpen"
        Me.btnLoadOpen.Size = New System.Drawing.Size(170, 30)
        Me.btnLoadOpen.TabIndex = 19
        Me.btnLoadOpen.Text = "Load Opening"
        Me.btnLoadOpen.UseVisualStyleBackColor = True
        '
        'btnOpeningNoSpatial
        '
        Me.btnOpeningNoSpatial.Location = New System.Drawing.Point(265, 10)
        Me.btnOpeningNoSpatial.Name = "btnOpeningNoSpatial"
        Me.btnOpeningNoSpatial.Size = New System.Drawing.Size(170, 30)
        Me.btnOpeningNoSpatial.TabIndex = 20
        Me.btnOpeningNoSpatial.Text = "Opening without Spatial"
        Me.btnOpeningNoSpatial.UseVisualStyleBackColor = True
        '
        'btnLoadSU
        '
        Me.btnLoadSU.Location = New System.Drawing.Point(450, 10)
        Me.btnLoadSU.Name = "btnLoadSU"
        Me.btnLoadSU.Size = New System.Drawing.Size(170, 30)
        Me.btnLoadSU.TabIndex = 21
        Me.btnLoadSU.Text = "Load SU"
        Me.btnLoadSU.UseVisualStyleBackColor = True
        '
        'btnLoadFC
        '
        Me.btnLoadFC.Location = New System.Drawing.Point(635, 10)
        Me.btnLoadFC.Name = "btnLoadFC"
        Me.btnLoadFC.Size = New System.Drawing.Size(170, 30)
        Me.btnLoadFC.TabIndex = 22
        Me.btnLoadFC.Text = "Load FC"
        Me.btnLoadFC.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(10, 14)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(170, 17)
        Me.Label74.TabIndex = 23
        Me.Label74.Text = "Submission"
        '
        'Tree
        '
        Me.Tree.Location = New System.Drawing.Point(5, 34)
        Me.Tree.Name = "Tree"
        Me.Tree.Size = New System.Drawing.Size(240, 480)
        Me.Tree.TabIndex = 24
        '
        'btnAddLayer
        '
        Me.btnAddLayer.Location = New System.Drawing.Point(10, 524)
        Me.btnAddLayer.Name = "btnAddLayer"
        Me.btnAddLayer.Size = New System.Drawing.Size(150, 26)
        Me.btnAddLayer.TabIndex = 25
        Me.btnAddLayer.Text = "Add Layer"
        Me.btnAddLayer.UseVisualStyleBackColor = True
        Me.btnAddLayer.Enabled = False
        '
        'btn8layers
        '
        Me.btn8layers.Location = New System.Drawing.Point(10, 556)
        Me.btn8layers.Name = "btn8layers"
        Me.btn8layers.Size = New System.Drawing.Size(150, 26)
        Me.btn8layers.TabIndex = 26
        Me.btn8layers.Text = "8 Layers"
        Me.btn8layers.UseVisualStyleBackColor = True
        Me.btn8layers.Enabled = False
        '
        'btnAddSpecies
        '
        Me.btnAddSpecies.Location = New System.Drawing.Point(10, 588)
        Me.btnAddSpecies.Name = "btnAddSpecies"
        Me.btnAddSpecies.Size = New System.Drawing.Size(150, 26)
        Me.btnAddSpecies.TabIndex = 27
        Me.btnAddSpecies.Text = "Add Species"
        Me.btnAddSpecies.UseVisualStyleBackColor = True
        Me.btnAddSpecies.Enabled = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(5, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(380, 520)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 544)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(170, 17)
        Me.Label69.TabIndex = 29
        Me.Label69.Text = "Projection"
        '
        'cmbProjection
        '
        Me.cmbProjection.Items.AddRange(New Object() {"WGS 84 (Geographics)               EPSG:4326 ", "WGS 84 / UTM zone 7N               EPSG:32607", "WGS 84 / UTM zone 8N               EPSG:32608", "WGS 84 / UTM zone 9N               EPSG:32609", "WGS 84 / UTM zone 10N              EPSG:32610", "WGS 84 / UTM zone 11N              EPSG:32611", "NAD83 BC Albers                    EPSG:42102 ", "NAD83 (Geographics)                EPSG:4269 ", "NAD83 / UTM zone 7N                EPSG:26907", "NAD83 / UTM zone 8N                EPSG:26908", "NAD83 / UTM zone 9N                EPSG:26909", "NAD83 / UTM zone 10N               EPSG:26910", "NAD83 / UTM zone 11N               EPSG:26911"})
        Me.cmbProjection.Location = New System.Drawing.Point(90, 540)
        Me.cmbProjection.Name = "cmbProjection"
        Me.cmbProjection.Size = New System.Drawing.Size(290, 24)
        Me.cmbProjection.TabIndex = 30
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(10, 574)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(170, 17)
        Me.Label70.TabIndex = 31
        Me.Label70.Text = "Left click zooms in, right click zooms out, drag pans"
        '
        'rdoOpeningID
        '
        Me.rdoOpeningID.Location = New System.Drawing.Point(10, 10)
        Me.rdoOpeningID.Name = "rdoOpeningID"
        Me.rdoOpeningID.Size = New System.Drawing.Size(200, 26)
        Me.rdoOpeningID.TabIndex = 32
        Me.rdoOpeningID.Text = "Opening ID"
        Me.rdoOpeningID.Checked = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 46)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(170, 17)
        Me.Label71.TabIndex = 33
        Me.Label71.Text = "Opening ID"
        '
        'txtOpeningID
        '
        Me.txtOpeningID.Location = New System.Drawing.Point(185, 42)
        Me.txtOpeningID.Name = "txtOpeningID"
        Me.txtOpeningID.Size = New System.Drawing.Size(200, 24)
        Me.txtOpeningID.TabIndex = 34
        '
        'rdoTenureKey
        '
        Me.rdoTenureKey.Location = New System.Drawing.Point(10, 72)
        Me.rdoTenureKey.Name = "rdoTenureKey"
        Me.rdoTenureKey.Size = New System.Drawing.Size(200, 26)
        Me.rdoTenureKey.TabIndex = 35
        Me.rdoTenureKey.Text = "Tenure Key"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(170, 17)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Licence"
        '
        'txtLicenseNo
        '
        Me.txtLicenseNo.Location = New System.Drawing.Point(185, 104)
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.txtLicenseNo.Size = New System.Drawing.Size(200, 24)
        Me.txtLicenseNo.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 17)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Cutting Permit"
        '
        'txtCuttingPermit
        '
        Me.txtCuttingPermit.Location = New System.Drawing.Point(185, 134)
        Me.txtCuttingPermit.Name = "txtCuttingPermit"
        Me.txtCuttingPermit.Size = New System.Drawing.Size(200, 24)
        Me.txtCuttingPermit.TabIndex = 39
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 168)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(170, 17)
        Me.Label56.TabIndex = 40
        Me.Label56.Text = "Cut Block"
        '
        'txtCutBlockID
        '
        Me.txtCutBlockID.Location = New System.Drawing.Point(185, 164)
        Me.txtCutBlockID.Name = "txtCutBlockID"
        Me.txtCutBlockID.Size = New System.Drawing.Size(200, 24)
        Me.txtCutBlockID.TabIndex = 41
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 198)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(170, 17)
        Me.Label35.TabIndex = 42
        Me.Label35.Text = "Action Code"
        '
        'cmbActionCode
        '
        Me.cmbActionCode.Location = New System.Drawing.Point(185, 194)
        Me.cmbActionCode.Name = "cmbActionCode"
        Me.cmbActionCode.Size = New System.Drawing.Size(260, 24)
        Me.cmbActionCode.TabIndex = 43
        Me.cmbActionCode.Text = "I"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(10, 224)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(200, 17)
        Me.Label55.TabIndex = 44
        Me.Label55.Text = "Tenures"
        '
        'dgvTenure1
        '
        Me.dgvTenure1.Location = New System.Drawing.Point(10, 246)
        Me.dgvTenure1.Name = "dgvTenure1"
        Me.dgvTenure1.Size = New System.Drawing.Size(520, 170)
        Me.dgvTenure1.TabIndex = 45
        Me.dgvTenure1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTenure1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.License, Me.CPID, Me.CBID, Me.Prilicense})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 17)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "Gross Area"
        '
        'txtGrossArea
        '
        Me.txtGrossArea.Location = New System.Drawing.Point(185, 10)
        Me.txtGrossArea.Name = "txtGrossArea"
        Me.txtGrossArea.Size = New System.Drawing.Size(200, 24)
        Me.txtGrossArea.TabIndex = 47
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(170, 17)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Max Permanent Access %"
        '
        'txtMaxPermAccess
        '
        Me.txtMaxPermAccess.Location = New System.Drawing.Point(185, 40)
        Me.txtMaxPermAccess.Name = "txtMaxPermAccess"
        Me.txtMaxPermAccess.Size = New System.Drawing.Size(200, 24)
        Me.txtMaxPermAccess.TabIndex = 49
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 74)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(170, 17)
        Me.Label30.TabIndex = 50
        Me.Label30.Text = "Opening Category"
        '
        'cmbOpenCatCode
        '
        Me.cmbOpenCatCode.Location = New System.Drawing.Point(185, 70)
        Me.cmbOpenCatCode.Name = "cmbOpenCatCode"
        Me.cmbOpenCatCode.Size = New System.Drawing.Size(260, 24)
        Me.cmbOpenCatCode.TabIndex = 51
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 104)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(170, 17)
        Me.Label31.TabIndex = 52
        Me.Label31.Text = "Location Name"
        '
        'txtLocationName
        '
        Me.txtLocationName.Location = New System.Drawing.Point(185, 100)
        Me.txtLocationName.Name = "txtLocationName"
        Me.txtLocationName.Size = New System.Drawing.Size(200, 24)
        Me.txtLocationName.TabIndex = 53
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 134)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(170, 17)
        Me.Label33.TabIndex = 54
        Me.Label33.Text = "Licensee Opening ID"
        '
        'txtLicenseeID
        '
        Me.txtLicenseeID.Location = New System.Drawing.Point(185, 130)
        Me.txtLicenseeID.Name = "txtLicenseeID"
        Me.txtLicenseeID.Size = New System.Drawing.Size(200, 24)
        Me.txtLicenseeID.TabIndex = 55
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 164)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(170, 17)
        Me.Label32.TabIndex = 56
        Me.Label32.Text = "Site Plan Exempt"
        '
        'cmbExempt
        '
        Me.cmbExempt.Location = New System.Drawing.Point(185, 160)
        Me.cmbExempt.Name = "cmbExempt"
        Me.cmbExempt.Size = New System.Drawing.Size(260, 24)
        Me.cmbExempt.TabIndex = 57
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(5, 190)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(540, 300)
        Me.Panel3.TabIndex = 58
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(170, 17)
        Me.Label18.TabIndex = 59
        Me.Label18.Text = "Previous Stand Type"
        '
        'cmbPrevStandType
        '
        Me.cmbPrevStandType.Items.AddRange(New Object() {"MAT    Mature"})
        Me.cmbPrevStandType.Location = New System.Drawing.Point(185, 10)
        Me.cmbPrevStandType.Name = "cmbPrevStandType"
        Me.cmbPrevStandType.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevStandType.TabIndex = 60
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(170, 17)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Previous Species 1"
        '
        'cmbPrevSpecies1
        '
        Me.cmbPrevSpecies1.Location = New System.Drawing.Point(185, 40)
        Me.cmbPrevSpecies1.Name = "cmbPrevSpecies1"
        Me.cmbPrevSpecies1.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevSpecies1.TabIndex = 62
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(170, 17)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "Previous Species 2"
        '
        'cmbPrevSpecies2
        '
        Me.cmbPrevSpecies2.Location = New System.Drawing.Point(185, 70)
        Me.cmbPrevSpecies2.Name = "cmbPrevSpecies2"
        Me.cmbPrevSpecies2.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevSpecies2.TabIndex = 64
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(170, 17)
        Me.Label11.TabIndex = 65
        Me.Label11.Text = "Previous Age Class"
        '
        'cmbPrevAgeClass
        '
        Me.cmbPrevAgeClass.Location = New System.Drawing.Point(185, 100)
        Me.cmbPrevAgeClass.Name = "cmbPrevAgeClass"
        Me.cmbPrevAgeClass.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevAgeClass.TabIndex = 66
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 134)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(170, 17)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Previous Height Class"
        '
        'cmbPrevHeightClass
        '
        Me.cmbPrevHeightClass.Location = New System.Drawing.Point(185, 130)
        Me.cmbPrevHeightClass.Name = "cmbPrevHeightClass"
        Me.cmbPrevHeightClass.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevHeightClass.TabIndex = 68
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 164)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(170, 17)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Previous Stock Class"
        '
        'cmbPrevStockClass
        '
        Me.cmbPrevStockClass.Location = New System.Drawing.Point(185, 160)
        Me.cmbPrevStockClass.Name = "cmbPrevStockClass"
        Me.cmbPrevStockClass.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevStockClass.TabIndex = 70
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 194)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(170, 17)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Previous Site Index"
        '
        'txtPrevSiteIndex
        '
        Me.txtPrevSiteIndex.Location = New System.Drawing.Point(185, 190)
        Me.txtPrevSiteIndex.Name = "txtPrevSiteIndex"
        Me.txtPrevSiteIndex.Size = New System.Drawing.Size(200, 24)
        Me.txtPrevSiteIndex.TabIndex = 72
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 224)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(170, 17)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "Previous Site Index Source"
        '
        'cmbPrevSiteSource
        '
        Me.cmbPrevSiteSource.Location = New System.Drawing.Point(185, 220)
        Me.cmbPrevSiteSource.Name = "cmbPrevSiteSource"
        Me.cmbPrevSiteSource.Size = New System.Drawing.Size(260, 24)
        Me.cmbPrevSiteSource.TabIndex = 74
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(170, 17)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Standards Unit ID"
        '
        'txtStandardUnitID
        '
        Me.txtStandardUnitID.Location = New System.Drawing.Point(185, 10)
        Me.txtStandardUnitID.Name = "txtStandardUnitID"
        Me.txtStandardUnitID.Size = New System.Drawing.Size(200, 24)
        Me.txtStandardUnitID.TabIndex = 76
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(170, 17)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "Net Area"
        '
        'txtNetArea
        '
        Me.txtNetArea.Location = New System.Drawing.Point(185, 40)
        Me.txtNetArea.Name = "txtNetArea"
        Me.txtNetArea.Size = New System.Drawing.Size(200, 24)
        Me.txtNetArea.TabIndex = 78
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 74)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(170, 17)
        Me.Label43.TabIndex = 79
        Me.Label43.Text = "Biogeoclimatic"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 98)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(170, 17)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "BGC Zone"
        '
        'txtBGCZone
        '
        Me.txtBGCZone.Location = New System.Drawing.Point(185, 94)
        Me.txtBGCZone.Name = "txtBGCZone"
        Me.txtBGCZone.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCZone.TabIndex = 81
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 128)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(170, 17)
        Me.Label36.TabIndex = 82
        Me.Label36.Text = "BGC Sub Zone"
        '
        'txtBGCSubZone
        '
        Me.txtBGCSubZone.Location = New System.Drawing.Point(185, 124)
        Me.txtBGCSubZone.Name = "txtBGCSubZone"
        Me.txtBGCSubZone.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCSubZone.TabIndex = 83
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 158)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(170, 17)
        Me.Label37.TabIndex = 84
        Me.Label37.Text = "BGC Variant"
        '
        'txtBGCVariant
        '
        Me.txtBGCVariant.Location = New System.Drawing.Point(185, 154)
        Me.txtBGCVariant.Name = "txtBGCVariant"
        Me.txtBGCVariant.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCVariant.TabIndex = 85
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 188)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(170, 17)
        Me.Label38.TabIndex = 86
        Me.Label38.Text = "BGC Phase"
        '
        'txtBGCPhase
        '
        Me.txtBGCPhase.Location = New System.Drawing.Point(185, 184)
        Me.txtBGCPhase.Name = "txtBGCPhase"
        Me.txtBGCPhase.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCPhase.TabIndex = 87
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(170, 17)
        Me.Label39.TabIndex = 88
        Me.Label39.Text = "BGC Site Series"
        '
        'txtBGCSiteSeries
        '
        Me.txtBGCSiteSeries.Location = New System.Drawing.Point(185, 214)
        Me.txtBGCSiteSeries.Name = "txtBGCSiteSeries"
        Me.txtBGCSiteSeries.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCSiteSeries.TabIndex = 89
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 248)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(170, 17)
        Me.Label40.TabIndex = 90
        Me.Label40.Text = "BGC Site Type"
        '
        'txtBGCSitePhase
        '
        Me.txtBGCSitePhase.Location = New System.Drawing.Point(185, 244)
        Me.txtBGCSitePhase.Name = "txtBGCSitePhase"
        Me.txtBGCSitePhase.Size = New System.Drawing.Size(200, 24)
        Me.txtBGCSitePhase.TabIndex = 91
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 278)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(170, 17)
        Me.Label44.TabIndex = 92
        Me.Label44.Text = "Regime"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 302)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(170, 17)
        Me.Label41.TabIndex = 93
        Me.Label41.Text = "Max Soil Disturbance"
        '
        'txtMaxSoilDisturbance
        '
        Me.txtMaxSoilDisturbance.Location = New System.Drawing.Point(185, 298)
        Me.txtMaxSoilDisturbance.Name = "txtMaxSoilDisturbance"
        Me.txtMaxSoilDisturbance.Size = New System.Drawing.Size(200, 24)
        Me.txtMaxSoilDisturbance.TabIndex = 94
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(10, 332)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(170, 17)
        Me.Label42.TabIndex = 95
        Me.Label42.Text = "Standards Regime ID"
        '
        'txtStdRegimeID
        '
        Me.txtStdRegimeID.Location = New System.Drawing.Point(185, 328)
        Me.txtStdRegimeID.Name = "txtStdRegimeID"
        Me.txtStdRegimeID.Size = New System.Drawing.Size(200, 24)
        Me.txtStdRegimeID.TabIndex = 96
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(170, 17)
        Me.Label23.TabIndex = 97
        Me.Label23.Text = "SU ID"
        '
        'txtFC_SUID
        '
        Me.txtFC_SUID.Location = New System.Drawing.Point(185, 10)
        Me.txtFC_SUID.Name = "txtFC_SUID"
        Me.txtFC_SUID.Size = New System.Drawing.Size(200, 24)
        Me.txtFC_SUID.TabIndex = 98
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 44)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(170, 17)
        Me.Label45.TabIndex = 99
        Me.Label45.Text = "Area"
        '
        'txtFC_Area
        '
        Me.txtFC_Area.Location = New System.Drawing.Point(185, 40)
        Me.txtFC_Area.Name = "txtFC_Area"
        Me.txtFC_Area.Size = New System.Drawing.Size(200, 24)
        Me.txtFC_Area.TabIndex = 100
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 74)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(170, 17)
        Me.Label46.TabIndex = 101
        Me.Label46.Text = "Reference Year"
        '
        'txtFC_RefYear
        '
        Me.txtFC_RefYear.Location = New System.Drawing.Point(185, 70)
        Me.txtFC_RefYear.Name = "txtFC_RefYear"
        Me.txtFC_RefYear.Size = New System.Drawing.Size(200, 24)
        Me.txtFC_RefYear.TabIndex = 102
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 104)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(170, 17)
        Me.Label47.TabIndex = 103
        Me.Label47.Text = "Licensee ID"
        '
        'txtFC_LicenseeID
        '
        Me.txtFC_LicenseeID.Location = New System.Drawing.Point(185, 100)
        Me.txtFC_LicenseeID.Name = "txtFC_LicenseeID"
        Me.txtFC_LicenseeID.Size = New System.Drawing.Size(200, 24)
        Me.txtFC_LicenseeID.TabIndex = 104
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 134)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(170, 17)
        Me.Label22.TabIndex = 105
        Me.Label22.Text = "Reserve Type"
        '
        'cmbFC_ReserveTypeCode
        '
        Me.cmbFC_ReserveTypeCode.Items.AddRange(New Object() {"D", "G", "N"})
        Me.cmbFC_ReserveTypeCode.Location = New System.Drawing.Point(185, 130)
        Me.cmbFC_ReserveTypeCode.Name = "cmbFC_ReserveTypeCode"
        Me.cmbFC_ReserveTypeCode.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_ReserveTypeCode.TabIndex = 106
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 164)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(170, 17)
        Me.Label48.TabIndex = 107
        Me.Label48.Text = "Reserve Objective"
        '
        'cmbFC_ReserveObjectiveCd
        '
        Me.cmbFC_ReserveObjectiveCd.Items.AddRange(New Object() {"TIM"})
        Me.cmbFC_ReserveObjectiveCd.Location = New System.Drawing.Point(185, 160)
        Me.cmbFC_ReserveObjectiveCd.Name = "cmbFC_ReserveObjectiveCd"
        Me.cmbFC_ReserveObjectiveCd.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_ReserveObjectiveCd.TabIndex = 108
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 194)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(170, 17)
        Me.Label49.TabIndex = 109
        Me.Label49.Text = "Stocking Status"
        '
        'cmbFC_StockingStatus
        '
        Me.cmbFC_StockingStatus.Items.AddRange(New Object() {"IMM", "MAT", "NSR", "RES"})
        Me.cmbFC_StockingStatus.Location = New System.Drawing.Point(185, 190)
        Me.cmbFC_StockingStatus.Name = "cmbFC_StockingStatus"
        Me.cmbFC_StockingStatus.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_StockingStatus.TabIndex = 110
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(10, 224)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(170, 17)
        Me.Label50.TabIndex = 111
        Me.Label50.Text = "Stocking Type"
        '
        'cmbFC_StockingType
        '
        Me.cmbFC_StockingType.Location = New System.Drawing.Point(185, 220)
        Me.cmbFC_StockingType.Name = "cmbFC_StockingType"
        Me.cmbFC_StockingType.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_StockingType.TabIndex = 112
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(10, 254)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(170, 17)
        Me.Label51.TabIndex = 113
        Me.Label51.Text = "Site Index"
        '
        'txtFCSiteIndex
        '
        Me.txtFCSiteIndex.Location = New System.Drawing.Point(185, 250)
        Me.txtFCSiteIndex.Name = "txtFCSiteIndex"
        Me.txtFCSiteIndex.Size = New System.Drawing.Size(200, 24)
        Me.txtFCSiteIndex.TabIndex = 114
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(10, 284)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(170, 17)
        Me.Label52.TabIndex = 115
        Me.Label52.Text = "Site Index Source"
        '
        'cmbFC_SiteIndexSource
        '
        Me.cmbFC_SiteIndexSource.Location = New System.Drawing.Point(185, 280)
        Me.cmbFC_SiteIndexSource.Name = "cmbFC_SiteIndexSource"
        Me.cmbFC_SiteIndexSource.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_SiteIndexSource.TabIndex = 116
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(10, 314)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(170, 17)
        Me.Label53.TabIndex = 117
        Me.Label53.Text = "Tree Cover Pattern"
        '
        'cmbFC_TreeCoverPatern
        '
        Me.cmbFC_TreeCoverPatern.Location = New System.Drawing.Point(185, 310)
        Me.cmbFC_TreeCoverPatern.Name = "cmbFC_TreeCoverPatern"
        Me.cmbFC_TreeCoverPatern.Size = New System.Drawing.Size(260, 24)
        Me.cmbFC_TreeCoverPatern.TabIndex = 118
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 344)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(170, 17)
        Me.Label54.TabIndex = 119
        Me.Label54.Text = "Re-entry Year"
        '
        'txtFC_ReEntryYr
        '
        Me.txtFC_ReEntryYr.Location = New System.Drawing.Point(185, 340)
        Me.txtFC_ReEntryYr.Name = "txtFC_ReEntryYr"
        Me.txtFC_ReEntryYr.Size = New System.Drawing.Size(200, 24)
        Me.txtFC_ReEntryYr.TabIndex = 120
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(10, 370)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(200, 17)
        Me.Label72.TabIndex = 121
        Me.Label72.Text = "Non-mappable Components"
        '
        'dgvNonMappable
        '
        Me.dgvNonMappable.Location = New System.Drawing.Point(10, 392)
        Me.dgvNonMappable.Name = "dgvNonMappable"
        Me.dgvNonMappable.Size = New System.Drawing.Size(520, 170)
        Me.dgvNonMappable.TabIndex = 122
        Me.dgvNonMappable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNonMappable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(170, 17)
        Me.Label24.TabIndex = 123
        Me.Label24.Text = "Layer Code"
        '
        'cmbLYR_LayerCode
        '
        Me.cmbLYR_LayerCode.Items.AddRange(New Object() {"I        Inventory Layer, even-aged stand", "1       Inv Mature, uneven aged", "1S     Silviculture Layer 1, uneven aged", "2       Inv Mature, uneven aged", "2S     Silviculture Layer 2, uneven aged", "3       Inv Mature, uneven aged", "3S     Silviculture Layer 3, uneven aged", "4       Inv Mature, uneven aged", "4S     Silviculture Layer 4, uneven aged"})
        Me.cmbLYR_LayerCode.Location = New System.Drawing.Point(185, 10)
        Me.cmbLYR_LayerCode.Name = "cmbLYR_LayerCode"
        Me.cmbLYR_LayerCode.Size = New System.Drawing.Size(260, 24)
        Me.cmbLYR_LayerCode.TabIndex = 124
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(170, 17)
        Me.Label25.TabIndex = 125
        Me.Label25.Text = "Basal Area"
        '
        'txtLYR_BasalArea
        '
        Me.txtLYR_BasalArea.Location = New System.Drawing.Point(185, 40)
        Me.txtLYR_BasalArea.Name = "txtLYR_BasalArea"
        Me.txtLYR_BasalArea.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_BasalArea.TabIndex = 126
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 74)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(170, 17)
        Me.Label57.TabIndex = 127
        Me.Label57.Text = "Crown Closure"
        '
        'txtLYR_CrownClosure
        '
        Me.txtLYR_CrownClosure.Location = New System.Drawing.Point(185, 70)
        Me.txtLYR_CrownClosure.Name = "txtLYR_CrownClosure"
        Me.txtLYR_CrownClosure.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_CrownClosure.TabIndex = 128
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 104)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(170, 17)
        Me.Label58.TabIndex = 129
        Me.Label58.Text = "Total Stems"
        '
        'txtLYR_TotalStems
        '
        Me.txtLYR_TotalStems.Location = New System.Drawing.Point(185, 100)
        Me.txtLYR_TotalStems.Name = "txtLYR_TotalStems"
        Me.txtLYR_TotalStems.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_TotalStems.TabIndex = 130
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 134)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(170, 17)
        Me.Label59.TabIndex = 131
        Me.Label59.Text = "Total Well Spaced"
        '
        'txtLYR_TotalWellSpaced
        '
        Me.txtLYR_TotalWellSpaced.Location = New System.Drawing.Point(185, 130)
        Me.txtLYR_TotalWellSpaced.Name = "txtLYR_TotalWellSpaced"
        Me.txtLYR_TotalWellSpaced.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_TotalWellSpaced.TabIndex = 132
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 164)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(170, 17)
        Me.Label60.TabIndex = 133
        Me.Label60.Text = "Well Spaced"
        '
        'txtLYR_WellSpaced
        '
        Me.txtLYR_WellSpaced.Location = New System.Drawing.Point(185, 160)
        Me.txtLYR_WellSpaced.Name = "txtLYR_WellSpaced"
        Me.txtLYR_WellSpaced.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_WellSpaced.TabIndex = 134
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(10, 194)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(170, 17)
        Me.Label61.TabIndex = 135
        Me.Label61.Text = "Free Growing"
        '
        'txtLYR_FreeGrowing
        '
        Me.txtLYR_FreeGrowing.Location = New System.Drawing.Point(185, 190)
        Me.txtLYR_FreeGrowing.Name = "txtLYR_FreeGrowing"
        Me.txtLYR_FreeGrowing.Size = New System.Drawing.Size(200, 24)
        Me.txtLYR_FreeGrowing.TabIndex = 136
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(10, 220)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(200, 17)
        Me.Label73.TabIndex = 137
        Me.Label73.Text = "Damage Agents"
        '
        'grdLYR_Damage
        '
        Me.grdLYR_Damage.Location = New System.Drawing.Point(10, 242)
        Me.grdLYR_Damage.Name = "grdLYR_Damage"
        Me.grdLYR_Damage.Size = New System.Drawing.Size(520, 170)
        Me.grdLYR_Damage.TabIndex = 138
        Me.grdLYR_Damage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLYR_Damage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col1, Me.col2, Me.Column5, Me.btnDelete})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 14)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(170, 17)
        Me.Label26.TabIndex = 139
        Me.Label26.Text = "Species"
        '
        'cmbSP_Species
        '
        Me.cmbSP_Species.Location = New System.Drawing.Point(185, 10)
        Me.cmbSP_Species.Name = "cmbSP_Species"
        Me.cmbSP_Species.Size = New System.Drawing.Size(260, 24)
        Me.cmbSP_Species.TabIndex = 140
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(170, 17)
        Me.Label27.TabIndex = 141
        Me.Label27.Text = "Species %"
        '
        'txtSP_SpeciesPercent
        '
        Me.txtSP_SpeciesPercent.Location = New System.Drawing.Point(185, 40)
        Me.txtSP_SpeciesPercent.Name = "txtSP_SpeciesPercent"
        Me.txtSP_SpeciesPercent.Size = New System.Drawing.Size(200, 24)
        Me.txtSP_SpeciesPercent.TabIndex = 142
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(10, 74)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(170, 17)
        Me.Label67.TabIndex = 143
        Me.Label67.Text = "Average Age"
        '
        'txtSP_AverageAge
        '
        Me.txtSP_AverageAge.Location = New System.Drawing.Point(185, 70)
        Me.txtSP_AverageAge.Name = "txtSP_AverageAge"
        Me.txtSP_AverageAge.Size = New System.Drawing.Size(200, 24)
        Me.txtSP_AverageAge.TabIndex = 144
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 104)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(170, 17)
        Me.Label68.TabIndex = 145
        Me.Label68.Text = "Average Height"
        '
        'txtSP_AverageHeight
        '
        Me.txtSP_AverageHeight.Location = New System.Drawing.Point(185, 100)
        Me.txtSP_AverageHeight.Name = "txtSP_AverageHeight"
        Me.txtSP_AverageHeight.Size = New System.Drawing.Size(200, 24)
        Me.txtSP_AverageHeight.TabIndex = 146
        '
        'License
        '
        Me.License.HeaderText = "Licence"
        Me.License.Name = "License"
        '
        'CPID
        '
        Me.CPID.HeaderText = "Cutting Permit"
        Me.CPID.Name = "CPID"
        '
        'CBID
        '
        Me.CBID.HeaderText = "Cut Block"
        Me.CBID.Name = "CBID"
        '
        'Prilicense
        '
        Me.Prilicense.HeaderText = "Primary"
        Me.Prilicense.Name = "Prilicense"
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.Items.AddRange(New Object() {"IMM", "MAT", "NSR", "RES", "INVALID VALUE"})
        Me.Column2.HeaderText = "Stocking Status"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.Items.AddRange(New Object() {"INVALID VALUE"})
        Me.Column3.HeaderText = "Stocking Type"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Area"
        Me.Column4.Name = "Column4"
        '
        'col1
        '
        Me.col1.Items.AddRange(New Object() {"INVALID VALUE"})
        Me.col1.HeaderText = "Damage Agent"
        Me.col1.Name = "col1"
        '
        'col2
        '
        Me.col2.HeaderText = "Incidence %"
        Me.col2.Name = "col2"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Incidence Area"
        Me.Column5.Name = "Column5"
        '
        'btnDelete
        '
        Me.btnDelete.HeaderText = "Delete"
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseColumnTextForButtonValue = True
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1200, 115)
        Me.Panel1.TabIndex = 147
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(0, 115)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1200, 45)
        Me.Panel5.TabIndex = 148
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 160)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(250, 620)
        Me.Panel2.TabIndex = 149
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(250, 160)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(560, 620)
        Me.TabControl1.TabIndex = 150
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(810, 160)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(390, 620)
        Me.Panel4.TabIndex = 151
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(552, 591)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Opening Key"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(552, 591)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opening"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(552, 591)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Standards Unit"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(552, 591)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Forest Cover"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(552, 591)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Layer"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(552, 591)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Species"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnGenerate)
        Me.Panel1.Controls.Add(Me.btnOpenSub)
        Me.Panel1.Controls.Add(Me.cmbValidate)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtSubDate)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.txtClientContact)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtClientLoc)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtClient)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmbDistrict)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtPhone)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label1)
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnLoadFC)
        Me.Panel5.Controls.Add(Me.btnLoadSU)
        Me.Panel5.Controls.Add(Me.btnOpeningNoSpatial)
        Me.Panel5.Controls.Add(Me.btnLoadOpen)
        Me.Panel5.Controls.Add(Me.Label14)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnAddSpecies)
        Me.Panel2.Controls.Add(Me.btn8layers)
        Me.Panel2.Controls.Add(Me.btnAddLayer)
        Me.Panel2.Controls.Add(Me.Tree)
        Me.Panel2.Controls.Add(Me.Label74)
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label70)
        Me.Panel4.Controls.Add(Me.cmbProjection)
        Me.Panel4.Controls.Add(Me.Label69)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvTenure1)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.cmbActionCode)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.txtCutBlockID)
        Me.TabPage1.Controls.Add(Me.Label56)
        Me.TabPage1.Controls.Add(Me.txtCuttingPermit)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtLicenseNo)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.rdoTenureKey)
        Me.TabPage1.Controls.Add(Me.txtOpeningID)
        Me.TabPage1.Controls.Add(Me.Label71)
        Me.TabPage1.Controls.Add(Me.rdoOpeningID)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.cmbExempt)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.txtLicenseeID)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.txtLocationName)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.cmbOpenCatCode)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.txtMaxPermAccess)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtGrossArea)
        Me.TabPage2.Controls.Add(Me.Label16)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmbPrevSiteSource)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.txtPrevSiteIndex)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cmbPrevStockClass)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.cmbPrevHeightClass)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.cmbPrevAgeClass)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cmbPrevSpecies2)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.cmbPrevSpecies1)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.cmbPrevStandType)
        Me.Panel3.Controls.Add(Me.Label18)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtStdRegimeID)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.txtMaxSoilDisturbance)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me.txtBGCSitePhase)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.txtBGCSiteSeries)
        Me.TabPage3.Controls.Add(Me.Label39)
        Me.TabPage3.Controls.Add(Me.txtBGCPhase)
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.txtBGCVariant)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.txtBGCSubZone)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.txtBGCZone)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.Label43)
        Me.TabPage3.Controls.Add(Me.txtNetArea)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.txtStandardUnitID)
        Me.TabPage3.Controls.Add(Me.Label20)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgvNonMappable)
        Me.TabPage4.Controls.Add(Me.Label72)
        Me.TabPage4.Controls.Add(Me.txtFC_ReEntryYr)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.cmbFC_TreeCoverPatern)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.cmbFC_SiteIndexSource)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.txtFCSiteIndex)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.cmbFC_StockingType)
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.cmbFC_StockingStatus)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.cmbFC_ReserveObjectiveCd)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.cmbFC_ReserveTypeCode)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.txtFC_LicenseeID)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.txtFC_RefYear)
        Me.TabPage4.Controls.Add(Me.Label46)
        Me.TabPage4.Controls.Add(Me.txtFC_Area)
        Me.TabPage4.Controls.Add(Me.Label45)
        Me.TabPage4.Controls.Add(Me.txtFC_SUID)
        Me.TabPage4.Controls.Add(Me.Label23)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.grdLYR_Damage)
        Me.TabPage5.Controls.Add(Me.Label73)
        Me.TabPage5.Controls.Add(Me.txtLYR_FreeGrowing)
        Me.TabPage5.Controls.Add(Me.Label61)
        Me.TabPage5.Controls.Add(Me.txtLYR_WellSpaced)
        Me.TabPage5.Controls.Add(Me.Label60)
        Me.TabPage5.Controls.Add(Me.txtLYR_TotalWellSpaced)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Controls.Add(Me.txtLYR_TotalStems)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Controls.Add(Me.txtLYR_CrownClosure)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.txtLYR_BasalArea)
        Me.TabPage5.Controls.Add(Me.Label25)
        Me.TabPage5.Controls.Add(Me.cmbLYR_LayerCode)
        Me.TabPage5.Controls.Add(Me.Label24)
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.txtSP_AverageHeight)
        Me.TabPage6.Controls.Add(Me.Label68)
        Me.TabPage6.Controls.Add(Me.txtSP_AverageAge)
        Me.TabPage6.Controls.Add(Me.Label67)
        Me.TabPage6.Controls.Add(Me.txtSP_SpeciesPercent)
        Me.TabPage6.Controls.Add(Me.Label27)
        Me.TabPage6.Controls.Add(Me.cmbSP_Species)
        Me.TabPage6.Controls.Add(Me.Label26)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        '
        'Tree
        '
        TreeNode1.Name = "Root"
        TreeNode1.Text = "Submission"
        Me.Tree.HideSelection = False
        Me.Tree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'RESULTS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 780)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "RESULTS"
        Me.Text = "RESULTS Spatial Submission"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTenure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvNonMappable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLYR_Damage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
