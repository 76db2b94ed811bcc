<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMenu))
        Me.btnFTA_CP = New System.Windows.Forms.Button()
        Me.btnFTA_Road = New System.Windows.Forms.Button()
        Me.btnRsltOpn = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnFTA_CP
        '
        Me.btnFTA_CP.Location = New System.Drawing.Point(124, 39)
        Me.btnFTA_CP.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFTA_CP.Name = "btnFTA_CP"
        Me.btnFTA_CP.Size = New System.Drawing.Size(173, 68)
        Me.btnFTA_CP.TabIndex = 0
        Me.btnFTA_CP.Text = "FTA CP "
        Me.btnFTA_CP.UseVisualStyleBackColor = True
        '
        'btnFTA_Road
        '
        Me.btnFTA_Road.Location = New System.Drawing.Point(124, 132)
        Me.btnFTA_Road.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFTA_Road.Name = "btnFTA_Road"
        Me.btnFTA_Road.Size = New System.Drawing.Size(173, 68)
        Me.btnFTA_Road.TabIndex = 1
        Me.btnFTA_Road.Text = "Resource Road"
        Me.btnFTA_Road.UseVisualStyleBackColor = True
        '
        'btnRsltOpn
        '
        Me.btnRsltOpn.Location = New System.Drawing.Point(124, 219)
        Me.btnRsltOpn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRsltOpn.Name = "btnRsltOpn"
        Me.btnRsltOpn.Size = New System.Drawing.Size(173, 68)
        Me.btnRsltOpn.TabIndex = 2
        Me.btnRsltOpn.Text = "RESULTS Spatial Submission"
        Me.btnRsltOpn.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(124, 337)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(173, 57)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear Preferences"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(126, 410)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(170, 48)
        Me.btnAbout.TabIndex = 4
        Me.btnAbout.Text = "About"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 492)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnRsltOpn)
        Me.Controls.Add(Me.btnFTA_Road)
        Me.Controls.Add(Me.btnFTA_CP)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MainMenu"
        Me.Text = "V 1.4.0 WoodLot ESF Submission Tool "
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnFTA_CP As System.Windows.Forms.Button
    Friend WithEvents btnFTA_Road As System.Windows.Forms.Button
    Friend WithEvents btnRsltOpn As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
End Class
