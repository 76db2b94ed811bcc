<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoadMapEdit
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
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnLoadShape = New System.Windows.Forms.Button
        Me.btnFullMap = New System.Windows.Forms.Button
        Me.btnReturn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SpatialViewer1 = New SpatialViewerControl.SpatialViewer
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnLoadShape)
        Me.Panel2.Controls.Add(Me.btnFullMap)
        Me.Panel2.Controls.Add(Me.btnReturn)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 534)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1235, 44)
        Me.Panel2.TabIndex = 20
        '
        'btnLoadShape
        '
        Me.btnLoadShape.Location = New System.Drawing.Point(21, 6)
        Me.btnLoadShape.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLoadShape.Name = "btnLoadShape"
        Me.btnLoadShape.Size = New System.Drawing.Size(136, 32)
        Me.btnLoadShape.TabIndex = 26
        Me.btnLoadShape.Text = "Open Shape File"
        Me.btnLoadShape.UseVisualStyleBackColor = True
        '
        'btnFullMap
        '
        Me.btnFullMap.Location = New System.Drawing.Point(207, 6)
        Me.btnFullMap.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFullMap.Name = "btnFullMap"
        Me.btnFullMap.Size = New System.Drawing.Size(127, 32)
        Me.btnFullMap.TabIndex = 25
        Me.btnFullMap.Text = " Show Map"
        Me.btnFullMap.UseVisualStyleBackColor = True
        Me.btnFullMap.Visible = False
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(476, 4)
        Me.btnReturn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(153, 34)
        Me.btnReturn.TabIndex = 24
        Me.btnReturn.Text = "Return To Attributes"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(364, 4)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 34)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SpatialViewer1
        '
        Me.SpatialViewer1.AttributeNames = Nothing
        Me.SpatialViewer1.AttributeValues = Nothing
        Me.SpatialViewer1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SpatialViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpatialViewer1.GeometryType = 2
        Me.SpatialViewer1.Location = New System.Drawing.Point(0, 0)
        Me.SpatialViewer1.Margin = New System.Windows.Forms.Padding(5)
        Me.SpatialViewer1.Name = "SpatialViewer1"
        Me.SpatialViewer1.Size = New System.Drawing.Size(1235, 534)
        Me.SpatialViewer1.SpatialData = Nothing
        Me.SpatialViewer1.TabIndex = 21
        '
        'RoadMapEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1235, 578)
        Me.Controls.Add(Me.SpatialViewer1)
        Me.Controls.Add(Me.Panel2)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "RoadMapEdit"
        Me.Text = "RoadMapEdit"
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnFullMap As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents SpatialViewer1 As SpatialViewerControl.SpatialViewer
    Friend WithEvents btnLoadShape As System.Windows.Forms.Button
End Class
