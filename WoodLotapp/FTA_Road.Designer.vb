<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTA_Road
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnZoom = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbDataSource = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbMUID = New System.Windows.Forms.ComboBox()
        Me.cmbMUType = New System.Windows.Forms.ComboBox()
        Me.txtDataDate = New System.Windows.Forms.TextBox()
        Me.cmbDataMethod = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAmendNumber = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Loc_label = New System.Windows.Forms.Label()
        Me.cmbAppPurpose = New System.Windows.Forms.ComboBox()
        Me.txtAppDesc = New System.Windows.Forms.TextBox()
        Me.txtForestFileID = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtClientLoc = New System.Windows.Forms.TextBox()
        Me.txtClient = New System.Windows.Forms.TextBox()
        Me.cmbDistrict = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.cmbProjection = New System.Windows.Forms.ComboBox()
        Me.btnOpenSub = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Road_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SectionID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sec_App_Purpose = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Amendment_Type = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AmendStartKm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmendEndKm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdjudicationComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnZoom
        '
        Me.btnZoom.Location = New System.Drawing.Point(15, 529)
        Me.btnZoom.Margin = New System.Windows.Forms.Padding(4)
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(83, 48)
        Me.btnZoom.TabIndex = 10
        Me.btnZoom.Text = "Add/Edit Spatial"
        Me.btnZoom.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Location = New System.Drawing.Point(16, 15)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(537, 497)
        Me.Panel4.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 7)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(519, 470)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.txtAmendNumber)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.txtLocation)
        Me.Panel3.Controls.Add(Me.Loc_label)
        Me.Panel3.Controls.Add(Me.cmbAppPurpose)
        Me.Panel3.Controls.Add(Me.txtAppDesc)
        Me.Panel3.Controls.Add(Me.txtForestFileID)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(568, 229)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(758, 348)
        Me.Panel3.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDataSource)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbMUID)
        Me.GroupBox1.Controls.Add(Me.cmbMUType)
        Me.GroupBox1.Controls.Add(Me.txtDataDate)
        Me.GroupBox1.Controls.Add(Me.cmbDataMethod)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(39, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(636, 155)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hidden stuff, not used"
        Me.GroupBox1.Visible = False
        '
        'cmbDataSource
        '
        Me.cmbDataSource.FormattingEnabled = True
        Me.cmbDataSource.Items.AddRange(New Object() {"AP         Air Photo", "CDMS   CDMS", "FC1        Forest Cover Map", "SAT        Satelite", "SUR       Survey", "TRIM      TRIM", "UNK      Unknown", ""})
        Me.cmbDataSource.Location = New System.Drawing.Point(113, 35)
        Me.cmbDataSource.Name = "cmbDataSource"
        Me.cmbDataSource.Size = New System.Drawing.Size(368, 24)
        Me.cmbDataSource.TabIndex = 91
        Me.cmbDataSource.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(-58, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(162, 17)
        Me.Label14.TabIndex = 90
        Me.Label14.Text = "Data Date (yyyy-mm-dd)"
        Me.Label14.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(-58, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 17)
        Me.Label10.TabIndex = 89
        Me.Label10.Text = "Data Method"
        Me.Label10.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-58, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "Data Source"
        Me.Label3.Visible = False
        '
        'cmbMUID
        '
        Me.cmbMUID.FormattingEnabled = True
        Me.cmbMUID.Items.AddRange(New Object() {"1" & Global.Microsoft.VisualBasic.ChrW(9) & "Arrow TSA", "2" & Global.Microsoft.VisualBasic.ChrW(9) & "Boundary TSA", "3" & Global.Microsoft.VisualBasic.ChrW(9) & "Bulkley TSA", "4" & Global.Microsoft.VisualBasic.ChrW(9) & "Cassiar TSA", "5" & Global.Microsoft.VisualBasic.ChrW(9) & "Cranbrook TSA", "6" & Global.Microsoft.VisualBasic.ChrW(9) & "Peace TSA (Inactive)", "7" & Global.Microsoft.VisualBasic.ChrW(9) & "Golden TSA", "8" & Global.Microsoft.VisualBasic.ChrW(9) & "Fort Nelson TSA", "9" & Global.Microsoft.VisualBasic.ChrW(9) & "Invermere TSA", "10" & Global.Microsoft.VisualBasic.ChrW(9) & "Kalum TSA", "11" & Global.Microsoft.VisualBasic.ChrW(9) & "Kamloops TSA", "12" & Global.Microsoft.VisualBasic.ChrW(9) & "Kispiox TSA", "13" & Global.Microsoft.VisualBasic.ChrW(9) & "Kootenay Lake TSA", "24" & Global.Microsoft.VisualBasic.ChrW(9) & "Lakes TSA", "15 " & Global.Microsoft.VisualBasic.ChrW(9) & "Lillooet TSA", "16" & Global.Microsoft.VisualBasic.ChrW(9) & "MacKenzie TSA", "17" & Global.Microsoft.VisualBasic.ChrW(9) & "Robson Valley TSA", "18" & Global.Microsoft.VisualBasic.ChrW(9) & "Merritt TSA", "19" & Global.Microsoft.VisualBasic.ChrW(9) & "Mid Coast TSA", "20" & Global.Microsoft.VisualBasic.ChrW(9) & "Morice TSA", "21" & Global.Microsoft.VisualBasic.ChrW(9) & "North Coast TSA", "22" & Global.Microsoft.VisualBasic.ChrW(9) & "Okanagan TSA", "23" & Global.Microsoft.VisualBasic.ChrW(9) & "100 Mile House TSA", "24    And more unnecessary codes....."})
        Me.cmbMUID.Location = New System.Drawing.Point(277, 124)
        Me.cmbMUID.Name = "cmbMUID"
        Me.cmbMUID.Size = New System.Drawing.Size(326, 24)
        Me.cmbMUID.TabIndex = 87
        Me.cmbMUID.Visible = False
        '
        'cmbMUType
        '
        Me.cmbMUType.FormattingEnabled = True
        Me.cmbMUType.Items.AddRange(New Object() {"U       TSA", "T        TFL", "F        Woodlot", "C        Community Forest", "Z        Timber Licence (outside TFL)"})
        Me.cmbMUType.Location = New System.Drawing.Point(115, 124)
        Me.cmbMUType.Name = "cmbMUType"
        Me.cmbMUType.Size = New System.Drawing.Size(122, 24)
        Me.cmbMUType.TabIndex = 86
        Me.cmbMUType.Visible = False
        '
        'txtDataDate
        '
        Me.txtDataDate.Location = New System.Drawing.Point(168, 63)
        Me.txtDataDate.Name = "txtDataDate"
        Me.txtDataDate.Size = New System.Drawing.Size(111, 22)
        Me.txtDataDate.TabIndex = 85
        Me.txtDataDate.Visible = False
        '
        'cmbDataMethod
        '
        Me.cmbDataMethod.FormattingEnabled = True
        Me.cmbDataMethod.Items.AddRange(New Object() {"Photogrammetric                           Photogrammetric", "coordinateGeometryWithControl   coordiateGeometeryWithControl", "differentialGPS                             differentialGPS", "monoRestitution                            monoRestitution", "nondifferentialGPS                        nondifferentialGPS", "orthoPhotography                         orthoPhotography", "rubberSheeting                             rubberSheeting", "satelliteImagery                             sateliteImagery", "scanning                                       scanning", "sketchMap                                    sketchMap", "tabletDigitizing                               tabletDigitizing", "unknown                                       unknown"})
        Me.cmbDataMethod.Location = New System.Drawing.Point(168, 29)
        Me.cmbDataMethod.Name = "cmbDataMethod"
        Me.cmbDataMethod.Size = New System.Drawing.Size(368, 24)
        Me.cmbDataMethod.TabIndex = 84
        Me.cmbDataMethod.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 17)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "MU Type"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(285, 315)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 17)
        Me.Label13.TabIndex = 78
        Me.Label13.Text = "MU ID"
        Me.Label13.Visible = False
        '
        'txtAmendNumber
        '
        Me.txtAmendNumber.Location = New System.Drawing.Point(545, 68)
        Me.txtAmendNumber.Name = "txtAmendNumber"
        Me.txtAmendNumber.Size = New System.Drawing.Size(185, 22)
        Me.txtAmendNumber.TabIndex = 75
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(341, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(198, 17)
        Me.Label11.TabIndex = 74
        Me.Label11.Text = "Licensee Amendment Number"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(179, 119)
        Me.txtLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(506, 22)
        Me.txtLocation.TabIndex = 6
        '
        'Loc_label
        '
        Me.Loc_label.AutoSize = True
        Me.Loc_label.Location = New System.Drawing.Point(8, 121)
        Me.Loc_label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Loc_label.Name = "Loc_label"
        Me.Loc_label.Size = New System.Drawing.Size(62, 17)
        Me.Loc_label.TabIndex = 49
        Me.Loc_label.Text = "Location"
        '
        'cmbAppPurpose
        '
        Me.cmbAppPurpose.FormattingEnabled = True
        Me.cmbAppPurpose.Items.AddRange(New Object() {"A       Amend", "N       New"})
        Me.cmbAppPurpose.Location = New System.Drawing.Point(179, 67)
        Me.cmbAppPurpose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAppPurpose.Name = "cmbAppPurpose"
        Me.cmbAppPurpose.Size = New System.Drawing.Size(124, 24)
        Me.cmbAppPurpose.TabIndex = 3
        Me.cmbAppPurpose.Text = "N       New"
        '
        'txtAppDesc
        '
        Me.txtAppDesc.Location = New System.Drawing.Point(179, 32)
        Me.txtAppDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAppDesc.Name = "txtAppDesc"
        Me.txtAppDesc.Size = New System.Drawing.Size(552, 22)
        Me.txtAppDesc.TabIndex = 2
        '
        'txtForestFileID
        '
        Me.txtForestFileID.Location = New System.Drawing.Point(179, 0)
        Me.txtForestFileID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtForestFileID.Name = "txtForestFileID"
        Me.txtForestFileID.Size = New System.Drawing.Size(175, 22)
        Me.txtForestFileID.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 71)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 17)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Tenure App Purpose "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 31)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 17)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Application Description"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 4)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 17)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Road Permit Number"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Road_Name, Me.SectionID, Me.Sec_App_Purpose, Me.Amendment_Type, Me.AmendStartKm, Me.AmendEndKm, Me.AdjudicationComment})
        Me.DataGridView1.Location = New System.Drawing.Point(15, 585)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(1311, 155)
        Me.DataGridView1.TabIndex = 74
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtClientLoc)
        Me.Panel2.Controls.Add(Me.txtClient)
        Me.Panel2.Controls.Add(Me.cmbDistrict)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(568, 128)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(758, 93)
        Me.Panel2.TabIndex = 15
        '
        'txtClientLoc
        '
        Me.txtClientLoc.Location = New System.Drawing.Point(187, 58)
        Me.txtClientLoc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClientLoc.Name = "txtClientLoc"
        Me.txtClientLoc.Size = New System.Drawing.Size(61, 22)
        Me.txtClientLoc.TabIndex = 2
        Me.txtClientLoc.Text = "pref file"
        '
        'txtClient
        '
        Me.txtClient.Location = New System.Drawing.Point(187, 31)
        Me.txtClient.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(113, 22)
        Me.txtClient.TabIndex = 1
        Me.txtClient.Text = "pref file"
        '
        'cmbDistrict
        '
        Me.cmbDistrict.FormattingEnabled = True
        Me.cmbDistrict.Items.AddRange(New Object() {"DCR                Campbell River Natural Resource District", "DCK                Chilliwack Natural Resource District", "DNI                 North Island / Central Coast Natural Resource District", "DHG               Haida Gwaii Natural Resource District", "DSI                  South Island Natural Resource District", "DSC                Sunshine Coast Natural Resource District", "DSQ                Sea to Sky Natural Resource District", "DFN               Fort Nelson Natural Resource District", "DJA                Fort St. James Natural Resource District", "DKM              Coast Mountain Natural Resource District", "DMK              Mackenzie Natural Resource District", "DND               Nadina Natural Resource District", "DPC               Peace Natural Resource District", "DPG               Prince George Natural Resource District", "DSS                Skeena Stikine Natural Resource District", "DVA              Vanderhoof Natural Resource District", "DMH             100 Mile House Natural Resource District", "DCS              Cascades Natural Resource District", "DCC              Cariboo-Chilcotin Natural Resource District", "DKA              Tompson Rivers Natural Resource District", "DOS              Okanagan Shuswap Natural Resource District", "DQU             Quesnel Natural Resource District", "DRM             Rocky Mountain Natural Resource District", "DSE              Selkirk Natural Resource District"})
        Me.cmbDistrict.Location = New System.Drawing.Point(187, 4)
        Me.cmbDistrict.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDistrict.Name = "cmbDistrict"
        Me.cmbDistrict.Size = New System.Drawing.Size(427, 24)
        Me.cmbDistrict.TabIndex = 0
        Me.cmbDistrict.Text = "DPG               Prince George Natural Resource District"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 58)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Client Location code"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 31)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Client Code"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "District Code"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtPhone)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(565, 15)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(761, 109)
        Me.Panel1.TabIndex = 14
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(185, 48)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(171, 22)
        Me.txtPhone.TabIndex = 1
        Me.txtPhone.Text = "5551235555"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(185, 16)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(432, 22)
        Me.txtEmail.TabIndex = 0
        Me.txtEmail.Text = "email@isp.com"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 17)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Submitter Phone Number"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 17)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Submitter Email"
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(464, 529)
        Me.btnGenerate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(96, 48)
        Me.btnGenerate.TabIndex = 13
        Me.btnGenerate.Text = "Generate Submission"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'cmbProjection
        '
        Me.cmbProjection.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjection.FormattingEnabled = True
        Me.cmbProjection.Items.AddRange(New Object() {"WGS 84 (Geographics)               EPSG:4326 ", "WGS 84 / UTM zone 7N               EPSG:32607", "WGS 84 / UTM zone 8N               EPSG:32608", "WGS 84 / UTM zone 9N               EPSG:32609", "WGS 84 / UTM zone 10N              EPSG:32610", "WGS 84 / UTM zone 11N              EPSG:32611", "NAD83 BC Albers                    EPSG:42102 ", "NAD83 (Geographics)                EPSG:4269 ", "NAD83 / UTM zone 7N                EPSG:26907", "NAD83 / UTM zone 8N                EPSG:26908", "NAD83 / UTM zone 9N                EPSG:26909", "NAD83 / UTM zone 10N               EPSG:26910", "NAD83 / UTM zone 11N               EPSG:26911"})
        Me.cmbProjection.Location = New System.Drawing.Point(109, 542)
        Me.cmbProjection.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbProjection.Name = "cmbProjection"
        Me.cmbProjection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbProjection.Size = New System.Drawing.Size(204, 24)
        Me.cmbProjection.TabIndex = 11
        Me.cmbProjection.Text = "NAD83 / UTM zone 11N               EPSG:26911"
        '
        'btnOpenSub
        '
        Me.btnOpenSub.Location = New System.Drawing.Point(363, 530)
        Me.btnOpenSub.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOpenSub.Name = "btnOpenSub"
        Me.btnOpenSub.Size = New System.Drawing.Size(93, 47)
        Me.btnOpenSub.TabIndex = 12
        Me.btnOpenSub.Text = "Open Submission"
        Me.btnOpenSub.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Road_Name
        '
        Me.Road_Name.HeaderText = "Road Name"
        Me.Road_Name.Name = "Road_Name"
        Me.Road_Name.Width = 300
        '
        'SectionID
        '
        Me.SectionID.HeaderText = "Section ID"
        Me.SectionID.Name = "SectionID"
        Me.SectionID.Width = 115
        '
        'Sec_App_Purpose
        '
        Me.Sec_App_Purpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sec_App_Purpose.HeaderText = "Section App Purpose"
        Me.Sec_App_Purpose.Items.AddRange(New Object() {"A    Amend", "N    New", "R     Retire", "        Blank"})
        Me.Sec_App_Purpose.Name = "Sec_App_Purpose"
        '
        'Amendment_Type
        '
        Me.Amendment_Type.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Amendment_Type.HeaderText = "Amendment Type"
        Me.Amendment_Type.Items.AddRange(New Object() {"REENG", "SHORTENING", "INCREASE"})
        Me.Amendment_Type.Name = "Amendment_Type"
        Me.Amendment_Type.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Amendment_Type.Width = 90
        '
        'AmendStartKm
        '
        Me.AmendStartKm.HeaderText = "Amendment Start Km"
        Me.AmendStartKm.Name = "AmendStartKm"
        Me.AmendStartKm.Width = 90
        '
        'AmendEndKm
        '
        Me.AmendEndKm.HeaderText = "Amendment End Km"
        Me.AmendEndKm.Name = "AmendEndKm"
        Me.AmendEndKm.Width = 90
        '
        'AdjudicationComment
        '
        Me.AdjudicationComment.HeaderText = "Adjudication Comment"
        Me.AdjudicationComment.Name = "AdjudicationComment"
        Me.AdjudicationComment.Width = 145
        '
        'FTA_Road
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1331, 747)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnZoom)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.cmbProjection)
        Me.Controls.Add(Me.btnOpenSub)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FTA_Road"
        Me.Text = "Resource_Road"
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnZoom As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Loc_label As System.Windows.Forms.Label
    Friend WithEvents cmbAppPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents txtAppDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtForestFileID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtClientLoc As System.Windows.Forms.TextBox
    Friend WithEvents txtClient As System.Windows.Forms.TextBox
    Friend WithEvents cmbDistrict As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents cmbProjection As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpenSub As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAmendNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDataDate As System.Windows.Forms.TextBox
    Friend WithEvents cmbDataMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMUID As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMUType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDataSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Road_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SectionID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sec_App_Purpose As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Amendment_Type As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AmendStartKm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmendEndKm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdjudicationComment As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
