<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapEdit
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
        Me.btnReturn = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnLoadShape = New System.Windows.Forms.Button
        Me.btnFullMap = New System.Windows.Forms.Button
        Me.SpatialViewer1 = New SpatialViewerControl.SpatialViewer
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(641, 14)
        Me.btnReturn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(152, 46)
        Me.btnReturn.TabIndex = 9
        Me.btnReturn.Text = "Return to Attriubtes"
        '
        'Panel3
        '
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnLoadShape)
        Me.Panel3.Controls.Add(Me.btnFullMap)
        Me.Panel3.Controls.Add(Me.btnReturn)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 736)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1580, 75)
        Me.Panel3.TabIndex = 17
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(521, 14)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 46)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnLoadShape
        '
        Me.btnLoadShape.Location = New System.Drawing.Point(3, 6)
        Me.btnLoadShape.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLoadShape.Name = "btnLoadShape"
        Me.btnLoadShape.Size = New System.Drawing.Size(76, 59)
        Me.btnLoadShape.TabIndex = 6
        Me.btnLoadShape.Text = "Add Shape File"
        Me.btnLoadShape.UseVisualStyleBackColor = True
        '
        'btnFullMap
        '
        Me.btnFullMap.Location = New System.Drawing.Point(408, 14)
        Me.btnFullMap.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFullMap.Name = "btnFullMap"
        Me.btnFullMap.Size = New System.Drawing.Size(92, 46)
        Me.btnFullMap.TabIndex = 7
        Me.btnFullMap.Text = " Show Map"
        Me.btnFullMap.UseVisualStyleBackColor = True
        Me.btnFullMap.Visible = False
        '
        'SpatialViewer1
        '
        Me.SpatialViewer1.AttributeNames = Nothing
        Me.SpatialViewer1.AttributeValues = Nothing
        Me.SpatialViewer1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SpatialViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpatialViewer1.GeometryType = CommonClasses.SHARED_DEFINTIONS.SA_Geom_Type.POINT
        Me.SpatialViewer1.Location = New System.Drawing.Point(0, 0)
        Me.SpatialViewer1.Margin = New System.Windows.Forms.Padding(5)
        Me.SpatialViewer1.Name = "SpatialViewer1"
        Me.SpatialViewer1.Size = New System.Drawing.Size(1580, 736)
        Me.SpatialViewer1.SpatialData = Nothing
        Me.SpatialViewer1.TabIndex = 18
        '
        'MapEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1580, 811)
        Me.Controls.Add(Me.SpatialViewer1)
        Me.Controls.Add(Me.Panel3)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MapEdit"
        Me.Text = "MapZoom"
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnLoadShape As System.Windows.Forms.Button
    Friend WithEvents btnFullMap As System.Windows.Forms.Button
    Friend WithEvents SpatialViewer1 As SpatialViewerControl.SpatialViewer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
