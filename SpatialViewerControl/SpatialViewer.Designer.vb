<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpatialViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.txtNorthing = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEasting = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grdCoords = New System.Windows.Forms.DataGridView()
        Me.x = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btnReverse = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNodeAngle = New System.Windows.Forms.TextBox()
        Me.txtNodeDist = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rdbHide = New System.Windows.Forms.RadioButton()
        Me.rdbAttrib = New System.Windows.Forms.RadioButton()
        Me.rdbNodes = New System.Windows.Forms.RadioButton()
        Me.btnFix = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.txtAngle = New System.Windows.Forms.TextBox()
        Me.txtTol = New System.Windows.Forms.TextBox()
        Me.chkMarkAngle = New System.Windows.Forms.CheckBox()
        Me.chkMarkTol = New System.Windows.Forms.CheckBox()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.chkDrawNode = New System.Windows.Forms.CheckBox()
        Me.chkCenter = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnSelectRing = New System.Windows.Forms.Button()
        Me.btnSelSeg = New System.Windows.Forms.Button()
        Me.chkFillSel = New System.Windows.Forms.CheckBox()
        Me.chkFillAll = New System.Windows.Forms.CheckBox()
        Me.btnAppend = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCoords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnGo)
        Me.Panel2.Controls.Add(Me.txtNorthing)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtEasting)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 664)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(896, 36)
        Me.Panel2.TabIndex = 30
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(381, 6)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(50, 23)
        Me.btnGo.TabIndex = 4
        Me.btnGo.Text = "Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'txtNorthing
        '
        Me.txtNorthing.Location = New System.Drawing.Point(222, 8)
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.Size = New System.Drawing.Size(116, 20)
        Me.txtNorthing.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(168, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Northing:"
        '
        'txtEasting
        '
        Me.txtEasting.Location = New System.Drawing.Point(61, 7)
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.Size = New System.Drawing.Size(101, 20)
        Me.txtEasting.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Easting:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0, 0, 60, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(896, 574)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'grdCoords
        '
        Me.grdCoords.AllowUserToAddRows = False
        Me.grdCoords.AllowUserToDeleteRows = False
        Me.grdCoords.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Me.grdCoords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCoords.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.x, Me.y, Me.del})
        Me.grdCoords.Dock = System.Windows.Forms.DockStyle.Right
        Me.grdCoords.Location = New System.Drawing.Point(896, 0)
        Me.grdCoords.Margin = New System.Windows.Forms.Padding(0)
        Me.grdCoords.Name = "grdCoords"
        Me.grdCoords.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCoords.Size = New System.Drawing.Size(204, 700)
        Me.grdCoords.TabIndex = 20
        '
        'x
        '
        Me.x.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.x.HeaderText = "X"
        Me.x.Name = "x"
        Me.x.Width = 39
        '
        'y
        '
        Me.y.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.y.HeaderText = "Y"
        Me.y.Name = "y"
        Me.y.Width = 39
        '
        'del
        '
        Me.del.HeaderText = "Del"
        Me.del.Name = "del"
        Me.del.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.del.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.del.Width = 5
        '
        'btnReverse
        '
        Me.btnReverse.Location = New System.Drawing.Point(335, 33)
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(96, 25)
        Me.btnReverse.TabIndex = 13
        Me.btnReverse.Text = "Reverse Ring"
        Me.btnReverse.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtNodeAngle)
        Me.Panel3.Controls.Add(Me.txtNodeDist)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.btnFix)
        Me.Panel3.Controls.Add(Me.btnValidate)
        Me.Panel3.Controls.Add(Me.txtAngle)
        Me.Panel3.Controls.Add(Me.txtTol)
        Me.Panel3.Controls.Add(Me.chkMarkAngle)
        Me.Panel3.Controls.Add(Me.chkMarkTol)
        Me.Panel3.Controls.Add(Me.btnDel)
        Me.Panel3.Controls.Add(Me.chkDrawNode)
        Me.Panel3.Controls.Add(Me.chkCenter)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.chkFillSel)
        Me.Panel3.Controls.Add(Me.chkFillAll)
        Me.Panel3.Controls.Add(Me.btnReverse)
        Me.Panel3.Controls.Add(Me.btnAppend)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 574)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(896, 90)
        Me.Panel3.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(593, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Node Angle"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(444, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Node Distance"
        '
        'txtNodeAngle
        '
        Me.txtNodeAngle.Location = New System.Drawing.Point(662, 65)
        Me.txtNodeAngle.Name = "txtNodeAngle"
        Me.txtNodeAngle.Size = New System.Drawing.Size(88, 20)
        Me.txtNodeAngle.TabIndex = 44
        '
        'txtNodeDist
        '
        Me.txtNodeDist.Location = New System.Drawing.Point(524, 66)
        Me.txtNodeDist.Name = "txtNodeDist"
        Me.txtNodeDist.Size = New System.Drawing.Size(63, 20)
        Me.txtNodeDist.TabIndex = 43
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.rdbHide)
        Me.Panel4.Controls.Add(Me.rdbAttrib)
        Me.Panel4.Controls.Add(Me.rdbNodes)
        Me.Panel4.Location = New System.Drawing.Point(770, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(113, 75)
        Me.Panel4.TabIndex = 42
        '
        'rdbHide
        '
        Me.rdbHide.AutoSize = True
        Me.rdbHide.Location = New System.Drawing.Point(10, 52)
        Me.rdbHide.Name = "rdbHide"
        Me.rdbHide.Size = New System.Drawing.Size(47, 17)
        Me.rdbHide.TabIndex = 2
        Me.rdbHide.Text = "Hide"
        Me.rdbHide.UseVisualStyleBackColor = True
        '
        'rdbAttrib
        '
        Me.rdbAttrib.AutoSize = True
        Me.rdbAttrib.Location = New System.Drawing.Point(10, 29)
        Me.rdbAttrib.Name = "rdbAttrib"
        Me.rdbAttrib.Size = New System.Drawing.Size(99, 17)
        Me.rdbAttrib.TabIndex = 1
        Me.rdbAttrib.Text = "Show Attributes"
        Me.rdbAttrib.UseVisualStyleBackColor = True
        '
        'rdbNodes
        '
        Me.rdbNodes.AutoSize = True
        Me.rdbNodes.Checked = True
        Me.rdbNodes.Location = New System.Drawing.Point(10, 6)
        Me.rdbNodes.Name = "rdbNodes"
        Me.rdbNodes.Size = New System.Drawing.Size(86, 17)
        Me.rdbNodes.TabIndex = 0
        Me.rdbNodes.TabStop = True
        Me.rdbNodes.Text = "Show Nodes"
        Me.rdbNodes.UseVisualStyleBackColor = True
        '
        'btnFix
        '
        Me.btnFix.Location = New System.Drawing.Point(447, 33)
        Me.btnFix.Name = "btnFix"
        Me.btnFix.Size = New System.Drawing.Size(86, 24)
        Me.btnFix.TabIndex = 41
        Me.btnFix.Text = "Try Repair"
        Me.btnFix.UseVisualStyleBackColor = True
        '
        'btnValidate
        '
        Me.btnValidate.Location = New System.Drawing.Point(445, 5)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(89, 22)
        Me.btnValidate.TabIndex = 40
        Me.btnValidate.Text = "Try Validate"
        Me.btnValidate.UseVisualStyleBackColor = True
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(662, 24)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(88, 20)
        Me.txtAngle.TabIndex = 39
        '
        'txtTol
        '
        Me.txtTol.Location = New System.Drawing.Point(662, 3)
        Me.txtTol.Name = "txtTol"
        Me.txtTol.Size = New System.Drawing.Size(88, 20)
        Me.txtTol.TabIndex = 38
        '
        'chkMarkAngle
        '
        Me.chkMarkAngle.AutoSize = True
        Me.chkMarkAngle.Location = New System.Drawing.Point(540, 26)
        Me.chkMarkAngle.Name = "chkMarkAngle"
        Me.chkMarkAngle.Size = New System.Drawing.Size(116, 17)
        Me.chkMarkAngle.TabIndex = 37
        Me.chkMarkAngle.Text = "Show Small Angles"
        Me.chkMarkAngle.UseVisualStyleBackColor = True
        '
        'chkMarkTol
        '
        Me.chkMarkTol.AutoSize = True
        Me.chkMarkTol.Location = New System.Drawing.Point(540, 7)
        Me.chkMarkTol.Name = "chkMarkTol"
        Me.chkMarkTol.Size = New System.Drawing.Size(116, 17)
        Me.chkMarkTol.TabIndex = 36
        Me.chkMarkTol.Text = "Show Close Nodes"
        Me.chkMarkTol.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(335, 3)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(96, 23)
        Me.btnDel.TabIndex = 30
        Me.btnDel.Text = "Delete Selected"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'chkDrawNode
        '
        Me.chkDrawNode.AutoSize = True
        Me.chkDrawNode.Location = New System.Drawing.Point(14, 27)
        Me.chkDrawNode.Name = "chkDrawNode"
        Me.chkDrawNode.Size = New System.Drawing.Size(80, 17)
        Me.chkDrawNode.TabIndex = 35
        Me.chkDrawNode.Text = "Draw Node"
        Me.chkDrawNode.UseVisualStyleBackColor = True
        '
        'chkCenter
        '
        Me.chkCenter.AutoSize = True
        Me.chkCenter.Location = New System.Drawing.Point(14, 45)
        Me.chkCenter.Name = "chkCenter"
        Me.chkCenter.Size = New System.Drawing.Size(108, 17)
        Me.chkCenter.TabIndex = 34
        Me.chkCenter.Text = "Center Cross Hair"
        Me.chkCenter.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnSelect)
        Me.Panel1.Controls.Add(Me.btnSelectRing)
        Me.Panel1.Controls.Add(Me.btnSelSeg)
        Me.Panel1.Location = New System.Drawing.Point(160, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(169, 53)
        Me.Panel1.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Select Next"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(3, 24)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(50, 23)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Poly"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'btnSelectRing
        '
        Me.btnSelectRing.Location = New System.Drawing.Point(59, 25)
        Me.btnSelectRing.Name = "btnSelectRing"
        Me.btnSelectRing.Size = New System.Drawing.Size(43, 23)
        Me.btnSelectRing.TabIndex = 11
        Me.btnSelectRing.Text = "Ring"
        Me.btnSelectRing.UseVisualStyleBackColor = True
        '
        'btnSelSeg
        '
        Me.btnSelSeg.Location = New System.Drawing.Point(101, 25)
        Me.btnSelSeg.Name = "btnSelSeg"
        Me.btnSelSeg.Size = New System.Drawing.Size(58, 23)
        Me.btnSelSeg.TabIndex = 2
        Me.btnSelSeg.Text = "Segment"
        Me.btnSelSeg.UseVisualStyleBackColor = True
        '
        'chkFillSel
        '
        Me.chkFillSel.AutoSize = True
        Me.chkFillSel.Location = New System.Drawing.Point(14, 9)
        Me.chkFillSel.Name = "chkFillSel"
        Me.chkFillSel.Size = New System.Drawing.Size(83, 17)
        Me.chkFillSel.TabIndex = 31
        Me.chkFillSel.Text = "Fill Selected"
        Me.chkFillSel.UseVisualStyleBackColor = True
        '
        'chkFillAll
        '
        Me.chkFillAll.AutoSize = True
        Me.chkFillAll.Location = New System.Drawing.Point(101, 9)
        Me.chkFillAll.Name = "chkFillAll"
        Me.chkFillAll.Size = New System.Drawing.Size(52, 17)
        Me.chkFillAll.TabIndex = 32
        Me.chkFillAll.Text = "Fill All"
        Me.chkFillAll.UseVisualStyleBackColor = True
        '
        'btnAppend
        '
        Me.btnAppend.Location = New System.Drawing.Point(335, 64)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(96, 21)
        Me.btnAppend.TabIndex = 8
        Me.btnAppend.Text = "Add Clipboard to Selected"
        Me.btnAppend.UseVisualStyleBackColor = True
        '
        'SpatialViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.grdCoords)
        Me.Name = "SpatialViewer"
        Me.Size = New System.Drawing.Size(1100, 700)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCoords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents txtNorthing As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEasting As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grdCoords As System.Windows.Forms.DataGridView
    Friend WithEvents btnReverse As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents chkDrawNode As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenter As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnSelectRing As System.Windows.Forms.Button
    Friend WithEvents btnSelSeg As System.Windows.Forms.Button
    Friend WithEvents chkFillSel As System.Windows.Forms.CheckBox
    Friend WithEvents chkFillAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents txtTol As System.Windows.Forms.TextBox
    Friend WithEvents chkMarkAngle As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkTol As System.Windows.Forms.CheckBox
    Friend WithEvents btnValidate As System.Windows.Forms.Button
    Friend WithEvents btnFix As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rdbHide As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAttrib As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNodes As System.Windows.Forms.RadioButton
    Friend WithEvents x As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents del As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNodeAngle As System.Windows.Forms.TextBox
    Friend WithEvents txtNodeDist As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
