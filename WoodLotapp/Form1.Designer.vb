<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbDistrict = New System.Windows.Forms.ComboBox
        Me.txtClient = New System.Windows.Forms.TextBox
        Me.txtClientLoc = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtForestFileID = New System.Windows.Forms.TextBox
        Me.txtCPID = New System.Windows.Forms.TextBox
        Me.txtAppDesc = New System.Windows.Forms.TextBox
        Me.cmbMarkInst = New System.Windows.Forms.ComboBox
        Me.cmbMarkMethod = New System.Windows.Forms.ComboBox
        Me.chkDecid = New System.Windows.Forms.CheckBox
        Me.chkCat = New System.Windows.Forms.CheckBox
        Me.chkCruise = New System.Windows.Forms.CheckBox
        Me.chkCrown = New System.Windows.Forms.CheckBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.CB_ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.App_Purpose = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.blk_desc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.amendReason = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.gross_area = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.net_area = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cruiseVol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.harv_date = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OwnedbyFile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OwnedByCP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmbProjection = New System.Windows.Forms.ComboBox
        Me.cmbAppPurpose = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbReasonType = New System.Windows.Forms.ComboBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnZoom = New System.Windows.Forms.Button
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.Loc_label = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbAppType = New System.Windows.Forms.ComboBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cmbFileType = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnOpenSub = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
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
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 4)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 17)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Woodlot License"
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
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 58)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 17)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "CP Application Purpose"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 86)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 17)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = " CP ID"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 143)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 17)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Marking Inst Code"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 167)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(146, 17)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Marking Method Code"
        '
        'cmbDistrict
        '
        Me.cmbDistrict.FormattingEnabled = True
        Me.cmbDistrict.Items.AddRange(New Object() {"DCR                Campbell River Natural Resource District", "DCK                Chilliwack Natural Resource District", "DNI                 North Island / Central Coast Natural Resource District", "DHG               Haida Gwaii Natural Resource District", "DSI                  South Island Natural Resource District", "DSC                Sunshine Coast Natural Resource District", "DSQ                Sea to Sky Natural Resource District", "DFN               Fort Nelson Natural Resource District", "DJA                Fort St. James Natural Resource District", "DKM              Coast Mountain Natural Resource District", "DMK              Mackenzie Natural Resource District", "DND               Nadina Natural Resource District", "DPC               Peace Natural Resource District", "DPG               Prince George Natural Resource District", "DSS                Skeena Stikine Natural Resource District", "DVA              Vanderhoof Natural Resource District", "DMH             100 Mile House Natural Resource District", "DCS              Cascades Natural Resource District", "DCC              Cariboo-Chilcotin Natural Resource District", "DKA              Tompson Rivers Natural Resource District", "DOS              Okanagan Shuswap Natural Resource District", "DQU             Quesnel Natural Resource District", "DRM             Rocky Mountain Natural Resource District", "DSE              Selkirk Natural Resource District"})
        Me.cmbDistrict.Location = New System.Drawing.Point(187, 4)
        Me.cmbDistrict.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbDistrict.Name = "cmbDistrict"
        Me.cmbDistrict.Size = New System.Drawing.Size(428, 24)
        Me.cmbDistrict.TabIndex = 0
        Me.cmbDistrict.Text = "DPG               Prince George Natural Resource District"
        '
        'txtClient
        '
        Me.txtClient.Location = New System.Drawing.Point(187, 31)
        Me.txtClient.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(113, 22)
        Me.txtClient.TabIndex = 1
        Me.txtClient.Text = "pref file?"
        '
        'txtClientLoc
        '
        Me.txtClientLoc.Location = New System.Drawing.Point(187, 58)
        Me.txtClientLoc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClientLoc.Name = "txtClientLoc"
        Me.txtClientLoc.Size = New System.Drawing.Size(61, 22)
        Me.txtClientLoc.TabIndex = 2
        Me.txtClientLoc.Text = "pref file?"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(189, 4)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 25)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "W"
        '
        'txtForestFileID
        '
        Me.txtForestFileID.Location = New System.Drawing.Point(228, 2)
        Me.txtForestFileID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtForestFileID.Name = "txtForestFileID"
        Me.txtForestFileID.Size = New System.Drawing.Size(139, 22)
        Me.txtForestFileID.TabIndex = 0
        '
        'txtCPID
        '
        Me.txtCPID.Location = New System.Drawing.Point(187, 86)
        Me.txtCPID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCPID.Name = "txtCPID"
        Me.txtCPID.Size = New System.Drawing.Size(85, 22)
        Me.txtCPID.TabIndex = 5
        '
        'txtAppDesc
        '
        Me.txtAppDesc.Location = New System.Drawing.Point(187, 31)
        Me.txtAppDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAppDesc.Name = "txtAppDesc"
        Me.txtAppDesc.Size = New System.Drawing.Size(525, 22)
        Me.txtAppDesc.TabIndex = 2
        '
        'cmbMarkInst
        '
        Me.cmbMarkInst.FormattingEnabled = True
        Me.cmbMarkInst.Items.AddRange(New Object() {"B - Paint and/or Crayon", "C - Crayon", "H - Hammer", "P - Paint", "T - Tag"})
        Me.cmbMarkInst.Location = New System.Drawing.Point(187, 143)
        Me.cmbMarkInst.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbMarkInst.Name = "cmbMarkInst"
        Me.cmbMarkInst.Size = New System.Drawing.Size(139, 24)
        Me.cmbMarkInst.TabIndex = 7
        Me.cmbMarkInst.Text = "H - Hammer"
        '
        'cmbMarkMethod
        '
        Me.cmbMarkMethod.FormattingEnabled = True
        Me.cmbMarkMethod.Items.AddRange(New Object() {"0 - 100% Marking", "1 - 100% One End", "2 - 2 Marks Front, 2 on Sides", "3 - 2 Marks Front, 2 on Sides to Site; 100% at Site", "4 - Four Corner Marking", "5 - 4 Corner Marking to Site; 100% at Site", "8 - Eight Corner Marking", "A - 35% With Mark Painted Orange on Each Side of Load", "B - 35% With Mark Painted Blue on Each Side of Load", "C - 20% With 16 Log Minimum", "D - Bottom Tier Front and Back on Area, 100% at Scale Site", "E - Exempt From Marking", "S - Full, Standard Marking"})
        Me.cmbMarkMethod.Location = New System.Drawing.Point(185, 167)
        Me.cmbMarkMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbMarkMethod.Name = "cmbMarkMethod"
        Me.cmbMarkMethod.Size = New System.Drawing.Size(223, 24)
        Me.cmbMarkMethod.TabIndex = 8
        Me.cmbMarkMethod.Text = "E - Exempt From Marking"
        '
        'chkDecid
        '
        Me.chkDecid.AutoSize = True
        Me.chkDecid.Location = New System.Drawing.Point(187, 194)
        Me.chkDecid.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDecid.Name = "chkDecid"
        Me.chkDecid.Size = New System.Drawing.Size(155, 21)
        Me.chkDecid.TabIndex = 10
        Me.chkDecid.Text = "Deciduous Indicator"
        Me.chkDecid.UseVisualStyleBackColor = True
        '
        'chkCat
        '
        Me.chkCat.AutoSize = True
        Me.chkCat.Location = New System.Drawing.Point(187, 231)
        Me.chkCat.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCat.Name = "chkCat"
        Me.chkCat.Size = New System.Drawing.Size(159, 21)
        Me.chkCat.TabIndex = 12
        Me.chkCat.Text = "Catastrohic Indicator"
        Me.chkCat.UseVisualStyleBackColor = True
        '
        'chkCruise
        '
        Me.chkCruise.AutoSize = True
        Me.chkCruise.Location = New System.Drawing.Point(9, 194)
        Me.chkCruise.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCruise.Name = "chkCruise"
        Me.chkCruise.Size = New System.Drawing.Size(172, 21)
        Me.chkCruise.TabIndex = 9
        Me.chkCruise.Text = "Cruise Based Indicator"
        Me.chkCruise.UseVisualStyleBackColor = True
        '
        'chkCrown
        '
        Me.chkCrown.AutoSize = True
        Me.chkCrown.Location = New System.Drawing.Point(8, 231)
        Me.chkCrown.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCrown.Name = "chkCrown"
        Me.chkCrown.Size = New System.Drawing.Size(167, 21)
        Me.chkCrown.TabIndex = 11
        Me.chkCrown.Text = "Crown Grant Indicator"
        Me.chkCrown.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CB_ID, Me.App_Purpose, Me.blk_desc, Me.amendReason, Me.gross_area, Me.net_area, Me.cruiseVol, Me.harv_date, Me.OwnedbyFile, Me.OwnedByCP})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 578)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(1308, 293)
        Me.DataGridView1.TabIndex = 8
        '
        'CB_ID
        '
        Me.CB_ID.HeaderText = "Cut Block ID"
        Me.CB_ID.Name = "CB_ID"
        Me.CB_ID.Width = 45
        '
        'App_Purpose
        '
        Me.App_Purpose.HeaderText = "Block Application Purpose"
        Me.App_Purpose.Items.AddRange(New Object() {"New", "Amend"})
        Me.App_Purpose.Name = "App_Purpose"
        Me.App_Purpose.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.App_Purpose.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.App_Purpose.Width = 60
        '
        'blk_desc
        '
        Me.blk_desc.HeaderText = "Block Description"
        Me.blk_desc.Name = "blk_desc"
        Me.blk_desc.Width = 320
        '
        'amendReason
        '
        Me.amendReason.HeaderText = "Amend Reason"
        Me.amendReason.Items.AddRange(New Object() {"E - Engineering", "F - Forest service initiated", "S - Salvage", "A - Access Additional Cut Blocks", "INVALID VALUE"})
        Me.amendReason.Name = "amendReason"
        Me.amendReason.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.amendReason.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.amendReason.Width = 60
        '
        'gross_area
        '
        Me.gross_area.HeaderText = "Planned Gross Area"
        Me.gross_area.Name = "gross_area"
        Me.gross_area.Width = 85
        '
        'net_area
        '
        Me.net_area.HeaderText = "Planned Net Area"
        Me.net_area.Name = "net_area"
        Me.net_area.Width = 85
        '
        'cruiseVol
        '
        Me.cruiseVol.HeaderText = "Cruise Volume"
        Me.cruiseVol.Name = "cruiseVol"
        Me.cruiseVol.Width = 85
        '
        'harv_date
        '
        Me.harv_date.HeaderText = "Planned Harvest Date"
        Me.harv_date.Name = "harv_date"
        Me.harv_date.Width = 80
        '
        'OwnedbyFile
        '
        Me.OwnedbyFile.HeaderText = "Owned by File"
        Me.OwnedbyFile.Name = "OwnedbyFile"
        Me.OwnedbyFile.Width = 70
        '
        'OwnedByCP
        '
        Me.OwnedByCP.HeaderText = "Owned by CP"
        Me.OwnedByCP.Name = "OwnedByCP"
        Me.OwnedByCP.Width = 50
        '
        'cmbProjection
        '
        Me.cmbProjection.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjection.FormattingEnabled = True
        Me.cmbProjection.Items.AddRange(New Object() {"WGS 84 (Geographics)               EPSG:4326 ", "WGS 84 / UTM zone 7N               EPSG:32607", "WGS 84 / UTM zone 8N               EPSG:32608", "WGS 84 / UTM zone 9N               EPSG:32609", "WGS 84 / UTM zone 10N              EPSG:32610", "WGS 84 / UTM zone 11N              EPSG:32611", "NAD83 BC Albers                    EPSG:42102 ", "NAD83 (Geographics)                EPSG:4269 ", "NAD83 / UTM zone 7N                EPSG:26907", "NAD83 / UTM zone 8N                EPSG:26908", "NAD83 / UTM zone 9N                EPSG:26909", "NAD83 / UTM zone 10N               EPSG:26910", "NAD83 / UTM zone 11N               EPSG:26911"})
        Me.cmbProjection.Location = New System.Drawing.Point(111, 535)
        Me.cmbProjection.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbProjection.Name = "cmbProjection"
        Me.cmbProjection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbProjection.Size = New System.Drawing.Size(204, 24)
        Me.cmbProjection.TabIndex = 2
        Me.cmbProjection.Text = "NAD83 / UTM zone 11N               EPSG:26911"
        '
        'cmbAppPurpose
        '
        Me.cmbAppPurpose.FormattingEnabled = True
        Me.cmbAppPurpose.Items.AddRange(New Object() {"A       Amend", "N       New"})
        Me.cmbAppPurpose.Location = New System.Drawing.Point(187, 58)
        Me.cmbAppPurpose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAppPurpose.Name = "cmbAppPurpose"
        Me.cmbAppPurpose.Size = New System.Drawing.Size(124, 24)
        Me.cmbAppPurpose.TabIndex = 3
        Me.cmbAppPurpose.Text = "N       New"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(407, 59)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 17)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Reason"
        Me.Label13.Visible = False
        '
        'cmbReasonType
        '
        Me.cmbReasonType.FormattingEnabled = True
        Me.cmbReasonType.Items.AddRange(New Object() {"A", "E", "F", "S"})
        Me.cmbReasonType.Location = New System.Drawing.Point(485, 54)
        Me.cmbReasonType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbReasonType.Name = "cmbReasonType"
        Me.cmbReasonType.Size = New System.Drawing.Size(91, 24)
        Me.cmbReasonType.TabIndex = 4
        Me.cmbReasonType.Text = "A"
        Me.cmbReasonType.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnZoom
        '
        Me.btnZoom.Location = New System.Drawing.Point(16, 523)
        Me.btnZoom.Margin = New System.Windows.Forms.Padding(4)
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(83, 48)
        Me.btnZoom.TabIndex = 0
        Me.btnZoom.Text = "Add/Edit Spatial"
        Me.btnZoom.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(465, 523)
        Me.btnGenerate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(96, 48)
        Me.btnGenerate.TabIndex = 4
        Me.btnGenerate.Text = "Generate Submission"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'Loc_label
        '
        Me.Loc_label.AutoSize = True
        Me.Loc_label.Location = New System.Drawing.Point(5, 116)
        Me.Loc_label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Loc_label.Name = "Loc_label"
        Me.Loc_label.Size = New System.Drawing.Size(62, 17)
        Me.Loc_label.TabIndex = 49
        Me.Loc_label.Text = "Location"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(81, 116)
        Me.txtLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(247, 22)
        Me.txtLocation.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmbAppType)
        Me.Panel1.Controls.Add(Me.txtPhone)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(567, 9)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(761, 109)
        Me.Panel1.TabIndex = 5
        '
        'cmbAppType
        '
        Me.cmbAppType.FormattingEnabled = True
        Me.cmbAppType.Items.AddRange(New Object() {"Harvest Application With CP"})
        Me.cmbAppType.Location = New System.Drawing.Point(188, 80)
        Me.cmbAppType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAppType.Name = "cmbAppType"
        Me.cmbAppType.Size = New System.Drawing.Size(429, 24)
        Me.cmbAppType.TabIndex = 2
        Me.cmbAppType.Text = "Harvest Application With CP"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(185, 48)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(432, 22)
        Me.txtPhone.TabIndex = 1
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(185, 16)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(432, 22)
        Me.txtEmail.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Application Type"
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
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtClientLoc)
        Me.Panel2.Controls.Add(Me.txtClient)
        Me.Panel2.Controls.Add(Me.cmbDistrict)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(569, 122)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(758, 103)
        Me.Panel2.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.cmbFileType)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.txtLocation)
        Me.Panel3.Controls.Add(Me.Loc_label)
        Me.Panel3.Controls.Add(Me.cmbReasonType)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.cmbAppPurpose)
        Me.Panel3.Controls.Add(Me.chkCrown)
        Me.Panel3.Controls.Add(Me.chkCruise)
        Me.Panel3.Controls.Add(Me.chkCat)
        Me.Panel3.Controls.Add(Me.chkDecid)
        Me.Panel3.Controls.Add(Me.cmbMarkMethod)
        Me.Panel3.Controls.Add(Me.cmbMarkInst)
        Me.Panel3.Controls.Add(Me.txtAppDesc)
        Me.Panel3.Controls.Add(Me.txtCPID)
        Me.Panel3.Controls.Add(Me.txtForestFileID)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(569, 234)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(758, 324)
        Me.Panel3.TabIndex = 7
        '
        'cmbFileType
        '
        Me.cmbFileType.AutoCompleteCustomSource.AddRange(New String() {"A04", "A44"})
        Me.cmbFileType.FormattingEnabled = True
        Me.cmbFileType.Items.AddRange(New Object() {"A04", "A44"})
        Me.cmbFileType.Location = New System.Drawing.Point(568, -1)
        Me.cmbFileType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbFileType.Name = "cmbFileType"
        Me.cmbFileType.Size = New System.Drawing.Size(72, 24)
        Me.cmbFileType.TabIndex = 1
        Me.cmbFileType.Text = "A04"
        Me.cmbFileType.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(407, 4)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(138, 17)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "File Type : (invisible)"
        Me.Label15.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Location = New System.Drawing.Point(17, 9)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(537, 497)
        Me.Panel4.TabIndex = 0
        '
        'btnOpenSub
        '
        Me.btnOpenSub.Location = New System.Drawing.Point(364, 524)
        Me.btnOpenSub.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOpenSub.Name = "btnOpenSub"
        Me.btnOpenSub.Size = New System.Drawing.Size(93, 47)
        Me.btnOpenSub.TabIndex = 3
        Me.btnOpenSub.Text = "Open Submission"
        Me.btnOpenSub.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1332, 779)
        Me.Controls.Add(Me.btnZoom)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.cmbProjection)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnOpenSub)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "Woodlot FTA ESF Submission Editor."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbDistrict As System.Windows.Forms.ComboBox
    Friend WithEvents txtClient As System.Windows.Forms.TextBox
    Friend WithEvents txtClientLoc As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtForestFileID As System.Windows.Forms.TextBox
    Friend WithEvents txtCPID As System.Windows.Forms.TextBox
    Friend WithEvents txtAppDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmbMarkInst As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMarkMethod As System.Windows.Forms.ComboBox
    Friend WithEvents chkDecid As System.Windows.Forms.CheckBox
    Friend WithEvents chkCat As System.Windows.Forms.CheckBox
    Friend WithEvents chkCruise As System.Windows.Forms.CheckBox
    Friend WithEvents chkCrown As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmbProjection As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAppPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbReasonType As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnZoom As System.Windows.Forms.Button
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents Loc_label As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbAppType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnOpenSub As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbFileType As System.Windows.Forms.ComboBox

    Friend WithEvents CB_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents App_Purpose As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents blk_desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents amendReason As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents gross_area As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents net_area As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cruiseVol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents harv_date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OwnedbyFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OwnedByCP As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
