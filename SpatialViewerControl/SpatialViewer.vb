' A Windows Forms user control that draws a list of point, line or polygon features in a picture
' box and lets the user pan and zoom with the mouse, step through features, nodes and polygon
' rings, and edit the geometry in place. Each feature is a List(Of PointD). A polygon feature
' stores its rings one after another, each closed by repeating its first point, and selection,
' deletion, reversal and painting all find ring boundaries that way. The view state (map_center
' and Scale_value) is shared by the mouse handlers, ToScreen and Paint. The buttons change the
' selection state (SelectedFeature, SelectSeg, SelectRing) and then call PictureBox1.Refresh to
' repaint. Nothing is drawn until AutoCenterMap has set a positive scale, and geometry that is
' deleted or reversed goes into ClipBoard, which the append button copies back in.
Imports CommonClasses

''' <summary>
''' A control to show geometetry and have editing capabilities.
''' 
''' Setup Notes:
''' In order to work with the SQLGeomBuilder dll you will need to copy it to your
''' bin\Debug folder.
''' 
''' You will also need to find the SQL Types dlls and copy them to the debug folder as well.
''' After compleing your project once you should find the 
''' sharedassemblies.PublicKeyToken.xml and sharedassemblies.Version.xml files in your bin\Debug folder.
''' Simply rename them to the names of the dlls they represent removing the .xml from the file name
''' and copy them into your bin\Debug folder.
''' 
''' AutoCenterMap needs to be called when the Spatial Data item is set and that change is not dectected automaticly.
''' The selected feature needs to set to 0-n to show a particualr feature of the data array.
''' </summary>
Public Class SpatialViewer

#Region "global variable declarations"
    ''' <summary>
    ''' True between MouseDown and MouseUp; MouseMove pans only while it is set.
    ''' </summary>
    Dim dragging As Boolean
    ''' <summary>
    ''' Tells a click from a drag: MouseUp zooms only when no move got past the two-pixel threshold
    ''' in MouseMove.
    ''' </summary>
    Dim mouse_moved As Boolean
    ''' <summary>
    ''' Pixel where the mouse went down, then moved along to the last position a pan was applied
    ''' from, so each pan uses only the new movement.
    ''' </summary>
    Dim mouse_down As PointF
    Dim mouse_up As PointF

    ''' <summary>
    ''' Index into Features; the field defaults to 0 until the Load handler sets -1. Callers may
    ''' assign it to show a feature, but the assignment alone does not reload the grid.
    ''' </summary>
    Public SelectedFeature As Integer ' 0 based starts as -1 for none.
    ''' <summary>
    ''' Index of the selected node within the whole point list of the selected feature, counted
    ''' across all its rings; Paint circles this node and draws its segment to the next node.
    ''' </summary>
    Private SelectSeg As Integer ' 0 based starts as -1 for none.
    ''' <summary>
    ''' Which closed ring of the selected feature is highlighted and acted on by delete and reverse,
    ''' counted in the order the rings close.
    ''' </summary>
    Private SelectRing As Integer ' 0 based starts as -1 for none
    ''' <summary>
    ''' Holds the last ring or feature removed by delete, or the ring picked for reversal; append
    ''' copies its points into a feature.
    ''' </summary>
    Dim ClipBoard As List(Of PointD)
    ''' <summary>
    ''' Stitch treats two end points as joined when both their X and their Y differ by less than
    ''' this, in map units.
    ''' </summary>
    Dim tol As Double = 1 * 10 ^ -3
    ''' <summary>
    ''' Map coordinate drawn at the centre of the picture box.
    ''' </summary>
    Public map_center As New PointD
    ''' <summary>
    ''' Map units per pixel. It stays 0 until AutoCenterMap runs, and Paint draws nothing while it
    ''' is not positive; click zooms halve or double it.
    ''' </summary>
    Dim Scale_value As Double
    Dim pShowRepair As Boolean

    ''' <summary>
    ''' One point list per feature. For polygons the list holds the rings back to back, each ending
    ''' on a copy of its first point, e.g. A B C A D E F D is two rings.
    ''' </summary>
    Private Features As List(Of List(Of PointD))
    Private p_AttributeNames As List(Of String)
    ''' <summary>
    ''' One entry per feature, kept in step with Features by the delete code; each entry is indexed
    ''' by attribute position, matching AttributeNames.
    ''' </summary>
    Private p_AttributeValues As ArrayList ' list of the atribute names.
    ''' <summary>
    ''' 0 = point
    ''' 1 = line
    ''' 2 = polygon
    ''' </summary>
    ''' <remarks></remarks>
    Private p_GeometryType As Integer = 2

    ''' <summary>
    ''' Raised by btnSelect_Click with the new index, which is -1 after stepping past the last
    ''' feature.
    ''' </summary>
    Public Event SelectedFeatureChanged(ByVal id As Integer)


#End Region

    Public Sub New()
        InitializeComponent()
        ' Paint is hooked up here rather than with a Handles clause; without this line nothing
        ' would be drawn.
        AddHandler PictureBox1.Paint, AddressOf PictureBox1_Paint
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If SpatialData Is Nothing Then Exit Sub
        ' Any button starts a possible drag; later moves decide whether it becomes a pan or a
        ' click zoom.
        dragging = True
        mouse_moved = False
        mouse_down.X = e.X
        mouse_down.Y = e.Y

    End Sub 'PictureBox1_MouseDown


    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If SpatialData Is Nothing Then Exit Sub
        Dim min_x, min_y As Double

        'Determine the visible coordinates.
        min_x = map_center.X - PictureBox1.Width * Scale_value / 2
        min_y = map_center.Y - PictureBox1.Height * Scale_value / 2

        'display the mouse position in the labels
        txtEasting.Text = e.X * Scale_value + min_x
        ' Map coordinates of the cursor, with Y flipped because pixel rows grow downward. E.g.
        ' width 400, height 300, centre (100,25) and scale 0.5 give a minimum of (0,-50), so pixel
        ' (300,150) reads (150,25).
        txtNorthing.Text = (PictureBox1.Height - e.Y) * Scale_value + min_y

        If dragging Then
            ' Movement since the last applied position, in pixels. Times Scale_value it becomes
            ' the map shift: X is subtracted and Y added, because screen Y grows downward, so the
            ' map follows the cursor.
            Dim dx As Double = e.X - mouse_down.X
            Dim dy As Double = e.Y - mouse_down.Y

            ' Moves under the threshold are ignored and mouse_down is left alone, so jitter adds
            ' up until it counts: (1,0) gives 1 and is ignored, while (1,1) gives 2 and pans.
            If (dx ^ 2 + dy ^ 2) < 2 Then Exit Sub

            mouse_moved = True

            'Save the new mouse position to prepare for the next move.
            mouse_down.X = e.X
            mouse_down.Y = e.Y

            'Save the new center coordinates.
            map_center.X = map_center.X - dx * Scale_value
            map_center.Y = map_center.Y + dy * Scale_value

            'Redraw the image.
            PictureBox1.Refresh()
        End If
    End Sub 'PictureBox1_MouseMove

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        If SpatialData Is Nothing Then Exit Sub
        Dim dx, dy, min_x, min_y As Double

        'Determine the visible coordinates.
        mouse_up.X = e.X
        mouse_up.Y = e.Y

        ' View extent before any change, used to turn the clicked pixel into map coordinates.
        min_x = map_center.X - PictureBox1.Width * Scale_value / 2
        min_y = map_center.Y - PictureBox1.Height * Scale_value / 2

        ' A click rather than a drag: recentre on the clicked point, then the left button halves
        ' the units per pixel and any other button doubles them. With the numbers above, a left
        ' click at (300,150) centres on (150,25) at scale 0.25.
        If Not mouse_moved Then
            'Save the new center coordinates.
            map_center.X = min_x + e.X * Scale_value
            map_center.Y = min_y + (PictureBox1.Height - e.Y) * Scale_value


            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                'Left click zooms in.
                Scale_value /= 2
            Else 'zooms out
                Scale_value *= 2
            End If
        Else
            ' Applies whatever movement came after the last pan MouseMove made, since mouse_down
            ' holds that position.
            If dragging Then
                dx = mouse_up.X - mouse_down.X
                dy = mouse_up.Y - mouse_down.Y
                'Save the new center coordinates, with the signs MouseMove uses.
                map_center.X = map_center.X - dx * Scale_value
                map_center.Y = map_center.Y + dy * Scale_value
            End If
        End If

        'Redraw the image.
        PictureBox1.Refresh() 'MANUALLY CALLS PAINT
        ' Cleared after the redraw; mouse_moved is reset on the next MouseDown.
        dragging = False
    End Sub 'PictureBox1_MouseUp

    Private Sub SpatialViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start with no feature, node or ring selected.
        SelectedFeature = -1
        SelectSeg = -1
        SelectRing = -1
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If Not Features Is Nothing Then
            ' Steps through the features in order. Stepping past the last one returns to -1, so
            ' the cycle includes no selection. Node and ring selections are cleared because they
            ' belong to the old feature.
            SelectedFeature = SelectedFeature + 1
            SelectSeg = -1
            SelectRing = -1
            'turn off segment controls.
            chkMarkAngle.Enabled = False
            chkMarkTol.Enabled = False
            txtAngle.Enabled = False
            txtTol.Enabled = False
            If SelectedFeature > Features.Count - 1 Then
                grdCoords.Rows.Clear()
                SelectedFeature = -1
            Else
                ' The grid shows the new feature's nodes or attributes, depending on the view
                ' chosen.
                reLoadGrid()
            End If
            RaiseEvent SelectedFeatureChanged(SelectedFeature)
            PictureBox1.Refresh()
        End If
    End Sub

    Private Sub btnSelSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelSeg.Click
        ' Points have no segments, so the button does nothing for them.
        If GeometryType = GeometryTypes.Point Then Exit Sub
        'turn on segment controls.
        chkMarkAngle.Enabled = True
        chkMarkTol.Enabled = True
        txtAngle.Enabled = True
        txtTol.Enabled = True
        If GeometryType = GeometryTypes.Polyline Then
            ' Nothing steps until a feature is selected.
            If SelectedFeature > -1 Then
                If SelectSeg > -1 Then
                    ' Grid rows match node indexes only in node view, so the previous node's row
                    ' is unselected only there.
                    If rdbNodes.Checked Then
                        grdCoords.Rows(SelectSeg).Selected = False
                    End If
                End If
                ' Advance to the next node, wrapping to 0 after the last one.
                SelectSeg = SelectSeg + 1
                Dim F As List(Of PointD) = Features(SelectedFeature)
                If SelectSeg > F.Count - 1 Then SelectSeg = 0
                If rdbNodes.Checked Then
                    grdCoords.Rows(SelectSeg).Selected = True
                End If
                Dim A As PointD
                Dim B As PointD
                Dim c As PointD
                F = Features(SelectedFeature)
                ' The last node has no following segment, so its distance is blanked.
                If SelectSeg = F.Count - 1 Then txtNodeDist.Text = "    "
                If SelectSeg = 0 Or SelectSeg = F.Count - 2 Then
                    '  Last segment is only shared by one node so there is no angle to calculate.
                    txtNodeAngle.Text = "   "
                    A = F(SelectSeg)
                    B = F(SelectSeg + 1)
                    ' Any exception here, such as an index past the end, leaves the text boxes as
                    ' set above.
                    Try
                        txtNodeDist.Text = Math.Sqrt((A.X - B.X) ^ 2 + (A.Y - B.Y) ^ 2).ToString
                    Catch
                    End Try

                End If
                ' Interior nodes: distance from the previous node, and the absolute angle at this
                ' node in degrees from GetAngle.
                If SelectSeg > 0 And SelectSeg < F.Count - 2 Then
                    'Has two nodes so there is an angle
                    txtNodeAngle.Text = "   "
                    A = F(SelectSeg - 1)
                    B = F(SelectSeg)
                    c = F(SelectSeg + 1)
                    Try
                        txtNodeDist.Text = Math.Sqrt((A.X - B.X) ^ 2 + (A.Y - B.Y) ^ 2).ToString
                        txtNodeAngle.Text = Math.Abs(GetAngle(A.X, A.Y, B.X, B.Y, c.X, c.Y))
                    Catch
                    End Try

                End If
                ' The first node gets the distance to the second node and no angle.
                If SelectSeg = 0 Then
                    txtNodeAngle.Text = "   "
                    A = F(SelectSeg)
                    B = F(SelectSeg + 1)
                    Try
                        txtNodeDist.Text = Math.Sqrt((A.X - B.X) ^ 2 + (A.Y - B.Y) ^ 2).ToString
                    Catch
                    End Try
                End If

                Me.PictureBox1.Refresh()
            End If
        End If

        If GeometryType = GeometryTypes.Polygon Then
            ' Node and ring selections are exclusive; otherwise Paint would draw the other rings
            ' in black.
            SelectRing = -1
            If SelectedFeature > -1 Then
                If SelectSeg > -1 And rdbNodes.Checked Then
                    grdCoords.Rows(SelectSeg).Selected = False
                End If

                ' Advance, then the loop below steps over a ring's closing node, because that node
                ' repeats the ring's start. E.g. with A B C A D E F D, moving to index 3 lands on
                ' 4, the first node of the second ring.
                SelectSeg = SelectSeg + 1

                Dim A As PointD
                Dim B As PointD
                Dim c As PointD

                Dim RingsPts As List(Of PointD) = Features(SelectedFeature)
                Dim ringEnd, s As Integer
                s = 0
                'skip the closing node of each ring.
                For i As Integer = 0 To RingsPts.Count - 1
                    If RingsPts(s) = RingsPts(i) And s <> i Then
                        If SelectSeg = i Then
                            SelectSeg += 1
                            Exit For
                        End If
                        s = i + 1
                    End If
                Next

                ' Past the end wraps to the first node; otherwise the matching grid row is
                ' highlighted in node view.
                If SelectSeg > RingsPts.Count - 1 Then
                    SelectSeg = 0
                ElseIf rdbNodes.Checked Then
                    grdCoords.Rows(SelectSeg).Selected = True
                End If

                'now find the start and end of the array slice.
                s = 0
                ringEnd = 0
                Dim ringFound As Boolean = False
                For i As Integer = 0 To RingsPts.Count - 2
                    If RingsPts(s) = RingsPts(i) And s <> i Then
                        ringEnd = i
                        If SelectSeg >= s And SelectSeg <= ringEnd Then
                            ringFound = True
                            Exit For
                        End If
                        s = i + 1
                    End If
                Next
                ' Not found means the node is in the last ring, which closes at the final point.
                If Not ringFound Then ringEnd = RingsPts.Count - 1


                ' For the first node of a ring, the angle wraps around and uses the node before
                ' the closing node ringEnd as the previous neighbour.
                If SelectSeg = s Then
                    A = RingsPts(SelectSeg)
                    B = RingsPts(SelectSeg + 1)
                    Try
                        txtNodeDist.Text = Math.Sqrt((A.X - B.X) ^ 2 + (A.Y - B.Y) ^ 2).ToString
                    Catch
                    End Try
                    A = RingsPts(ringEnd - 1)
                    B = RingsPts(s)
                    c = RingsPts(s + 1)
                    Try
                        txtNodeAngle.Text = Math.Abs(GetAngle(A.X, A.Y, B.X, B.Y, c.X, c.Y))
                    Catch
                    End Try
                ElseIf SelectSeg > ringEnd - 1 Then
                    'last node.
                    A = RingsPts(SelectSeg)
                    ' On the closing node itself the next neighbour is the ring start; otherwise
                    ' it is the following point.
                    If SelectSeg = ringEnd Then
                        B = RingsPts(s)
                    Else
                        B = RingsPts(SelectSeg + 1)
                    End If
                    Try
                        txtNodeDist.Text = Math.Sqrt((A.X - B.X) ^ 2 + (A.Y - B.Y) ^ 2).ToString
                    Catch
                    End Try

                    A = RingsPts(SelectSeg - 1)
                    B = RingsPts(SelectSeg)
                    c = RingsPts(s)
                    Try
                        txtNodeAngle.Text = Math.Abs(GetAngle(A.X, A.Y, B.X, B.Y, c.X, c.Y))
                    Catch
                    End Try

                Else
                    A = RingsPts(SelectSeg - 1)
                    B = RingsPts(SelectSeg)
                    c = RingsPts(SelectSeg + 1)
                    Try
                        ' For interior nodes the distance is to the following node, the same
                        ' segment Paint highlights.
                        txtNodeDist.Text = Math.Sqrt((B.X - c.X) ^ 2 + (B.Y - c.Y) ^ 2).ToString
                        txtNodeAngle.Text = Math.Abs(GetAngle(A.X, A.Y, B.X, B.Y, c.X, c.Y))
                    Catch
                    End Try

                End If
            End If
            PictureBox1.Refresh()
        End If
    End Sub

    Private Sub btnSelectRing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectRing.Click
        ' Clearing SelectSeg lets Paint show the ring instead of a node.
        SelectSeg = -1
        'turn off segment controls.
        chkMarkAngle.Enabled = False
        chkMarkTol.Enabled = False
        txtAngle.Enabled = False
        txtTol.Enabled = False

        If SelectedFeature > -1 Then
            SelectRing += 1
            ' Cycles through 0 to RingCount-1; with no feature selected, SelectRing keeps its
            ' value.
            If SelectRing > RingCount(Features(SelectedFeature)) - 1 Then SelectRing = 0
        End If
        PictureBox1.Refresh()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If SelectedFeature > -1 Then
            ' Three cases in order: remove the selected node, else the selected ring, else the
            ' whole feature.
            If SelectSeg > -1 Then
                Dim SpatData As List(Of PointD) = Features(SelectedFeature)
                ' This removes from the caller's own list, so SpatialData shows the change too.
                SpatData.RemoveAt(SelectSeg)
                ' After the last node goes, the new last node is selected.
                If SelectSeg > SpatData.Count - 1 Then SelectSeg = SpatData.Count - 1
                Features(SelectedFeature) = SpatData
                SpatData = Features(SelectedFeature)
                ' The grid is rebuilt with node coordinates whatever view is chosen.
                grdCoords.Rows.Clear()

                For r As Integer = 0 To SpatData.Count - 1
                    grdCoords.Rows.Add()
                    grdCoords.Rows(r).Cells(0).Value = SpatData(r).X
                    grdCoords.Rows(r).Cells(1).Value = SpatData(r).Y
                Next

            ElseIf SelectRing > -1 Then
                'lets remove the ring
                'find the start and end of the ring to be deleted.
                Dim StartRing As Integer = 0
                Dim EndRing As Integer = -1
                Dim pts As List(Of PointD) = Features(SelectedFeature)
                ' Ring boundaries are found by matching each point against the current ring's
                ' start; EndRing counts the rings closed so far.
                Dim start As PointD = pts(0)
                For i As Integer = 1 To pts.Count - 1
                    If start = pts(i) Then
                        'we finished a ring.
                        EndRing = EndRing + 1
                        If EndRing = SelectRing Then
                            'this is our ring.
                            Dim RingComplete As Boolean = False
                            ' Ring 0 closing at the last point means it is the only ring, so
                            ' removing it empties the feature.
                            If i = pts.Count - 1 And SelectRing = 0 Then RingComplete = True
                            Dim ring As New List(Of PointD)
                            For p As Integer = StartRing To i
                                ring.Add(pts(p))
                            Next
                            ' Removed from the highest index down, so the lower indexes stay valid
                            ' while removing.
                            For p As Integer = i To StartRing Step -1
                                pts.RemoveAt(p)
                            Next
                            ClipBoard = ring ' put it in the clipboard for appending to the next selected ring
                            If RingComplete Then
                                ' remove the feature as well as its records.
                                Features.RemoveAt(SelectedFeature)
                                ' Attribute entries are removed at the same index so they stay
                                ' aligned with Features.
                                If Not AttributeValues Is Nothing Then AttributeValues.RemoveAt(SelectedFeature)
                                ' As for a whole feature below, there are no nodes left to show.
                                grdCoords.Rows.Clear()
                                PictureBox1.Refresh()
                                Exit Sub
                            End If
                            Exit For
                        Else
                            'finished a ring that is not the one we are deleteing.
                            If i < pts.Count - 1 Then
                                ' The next ring starts after the closing point. i is also advanced
                                ' so the new start is not compared with itself and counted as a
                                ' ring closing.
                                StartRing = i + 1
                                start = pts(i + 1)
                                i += 1
                            End If
                        End If
                    End If
                Next

                ' The grid shows the points that remain.
                Dim rpts As List(Of PointD) = Features(SelectedFeature)
                grdCoords.Rows.Clear()
                For r As Integer = 0 To rpts.Count - 1
                    grdCoords.Rows.Add()
                    grdCoords.Rows(r).Cells(0).Value = rpts(r).X
                    grdCoords.Rows(r).Cells(1).Value = rpts(r).Y
                Next

            Else
                ' The removed list itself goes to ClipBoard, so append can put the feature back.
                ClipBoard = Features(SelectedFeature)
                Features.RemoveAt(SelectedFeature)
                If Not AttributeValues Is Nothing Then AttributeValues.RemoveAt(SelectedFeature)
                grdCoords.Rows.Clear()
            End If
        End If

        PictureBox1.Refresh()

    End Sub

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        ' ClipBoard stays Nothing until something is deleted or reversed.
        If Not Features Is Nothing And Not ClipBoard Is Nothing Then
            ' Guards against an index left over after features were removed.
            If SelectedFeature < Features.Count Then
                ' With nothing selected, the clipboard points are copied into a new list that
                ' becomes a new, selected feature.
                If SelectedFeature = -1 Then
                    ' create new Feature.
                    Dim NewFeature As New List(Of PointD)
                    For Each Pt As PointD In ClipBoard
                        NewFeature.Add(Pt)
                    Next
                    Features.Add(NewFeature)
                    SelectedFeature = Features.Count - 1

                    Dim F As List(Of PointD) = Features(SelectedFeature)
                    grdCoords.Rows.Clear()

                    For r As Integer = 0 To F.Count - 1
                        grdCoords.Rows.Add()
                        grdCoords.Rows(r).Cells(0).Value = F(r).X
                        grdCoords.Rows(r).Cells(1).Value = F(r).Y
                    Next
                Else
                    ' Otherwise the clipboard points are added to the end of the selected feature,
                    ' so a closed ring becomes one more ring of a polygon. ClipBoard is kept, so
                    ' repeated clicks add it again.
                    Dim Existing As List(Of PointD) = Features(SelectedFeature)
                    For Each Pt As PointD In ClipBoard
                        Existing.Add(Pt)
                    Next
                    Features(SelectedFeature) = Existing

                    Dim F As List(Of PointD) = Features(SelectedFeature)
                    grdCoords.Rows.Clear()

                    For r As Integer = 0 To F.Count - 1
                        grdCoords.Rows.Add()
                        grdCoords.Rows(r).Cells(0).Value = F(r).X
                        grdCoords.Rows(r).Cells(1).Value = F(r).Y
                    Next


                End If
                PictureBox1.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts closed rings by matching each point with the current ring's start. After a closing
    ''' point, the next point becomes the start and is skipped. E.g. A B C A D E F D gives 2. pts(0)
    ''' is read, so the list needs at least one point.
    ''' </summary>
    Public Function RingCount(ByRef pts As List(Of PointD)) As Integer
        Dim count As Integer = 0
        Dim start As PointD = pts(0)
        For i As Integer = 1 To pts.Count - 1
            If start = pts(i) Then
                count += 1
                If i < pts.Count - 1 Then
                    start = pts(i + 1)
                    i += 1
                End If
            End If
        Next
        Return count
    End Function

    Private Sub chkFillSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFillSel.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub chkFillAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFillAll.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.Click
        If GeometryType = GeometryTypes.Polygon Then
            If SelectedFeature > -1 Then
                ' Only a selected ring is reversed; with no ring selected nothing happens.
                If SelectRing > -1 Then
                    ' we dont want to reverse the end point since it is also the start point.
                    Dim s, ringIndex As Integer
                    s = 0
                    ringIndex = -1
                    Dim RingsPts As List(Of PointD) = Features(SelectedFeature)
                    Dim start As PointD = RingsPts(0)
                    ' Same ring scan as RingCount, with s tracking the first index of the current
                    ' ring.
                    For i As Integer = 1 To RingsPts.Count - 1
                        If start = RingsPts(i) Then
                            ringIndex += 1
                            If ringIndex = SelectRing Then
                                'this is our ring.
                                Dim ring As New List(Of PointD)
                                For p As Integer = s To i
                                    ring.Add(RingsPts(p))
                                Next
                                Dim p_ As Integer = 0
                                ' Writes the copy back in reverse over the same index range. The
                                ' first and last points are equal, so the ring stays closed and
                                ' its start value is unchanged.
                                For p As Integer = i To s Step -1
                                    RingsPts(p) = ring(p_)
                                    p_ += 1
                                Next
                                ' ClipBoard gets the ring in its order before reversal.
                                ClipBoard = ring ' put it in the clipboard for appending to the next selected ring
                                Exit For
                            Else
                                'finished a ring that is not the one we are reversing.
                                If i < RingsPts.Count - 1 Then
                                    s = i + 1
                                    start = RingsPts(i + 1)
                                    i += 1
                                End If
                            End If
                        End If
                    Next
                End If
            End If

        Else

            ' Lines and points: with a single feature there is nothing to stitch.
            If Features.Count = 1 Then Exit Sub

            ' Before reversing a single feature lets try stitch it.
            If Stitch() Then Exit Sub

            ' Stitch only grows feature 0 at its end, so flipping it lets its other end be joined.
            Reverse(0)

            ' If nothing joins even then, the user is told, and feature 0 stays reversed.
            If Not Stitch() Then
                MsgBox("There are multiple records in the shape file but the first one is not connected to any of the other lines")
            End If

        End If
    End Sub

    Private Function Stitch() As Boolean
        ' Features(0) is extended in place. Each pass looks for any other feature touching its
        ' last point, joins it, removes it and scans again. Returns True when only one feature
        ' remains, else whether anything joined.
        Dim baseStitch As List(Of PointD) = Features(0)
        Dim newStuff As List(Of PointD)
        Dim didAStitch As Boolean = False

        While True

            ' This is also True on entry with a single feature, even when no join was made.
            If Features.Count = 1 Then Return True

            For i As Integer = 1 To Features.Count - 1
                newStuff = Features(i)
                ' Start of the other feature meets the end: e.g. the base ends at (10,5) and the
                ' other starts at (10.0004,5). Both differences are under tol, so its points from
                ' index 1 on are added.
                If Math.Abs(baseStitch(baseStitch.Count - 1).X - newStuff(0).X) < tol And Math.Abs(baseStitch(baseStitch.Count - 1).Y - newStuff(0).Y) < tol Then
                    'the first point in the new feature segment connects the the last point in the base segment.
                    'insert the points into the base stitch except for the first point.
                    For p As Integer = 1 To newStuff.Count - 1
                        baseStitch.Add(newStuff(p))
                    Next
                    Features.RemoveAt(i)
                    didAStitch = True
                    Continue While
                ElseIf Math.Abs(baseStitch(baseStitch.Count - 1).X - newStuff(newStuff.Count - 1).X) < tol And Math.Abs(baseStitch(baseStitch.Count - 1).Y - newStuff(newStuff.Count - 1).Y) < tol Then
                    'the last point in the new feature segment connects to the last point in the base segment.
                    'insert the points into the base stitch in reverse order except for the last point.
                    For p As Integer = newStuff.Count - 2 To 0 Step -1
                        baseStitch.Add(newStuff(p))
                    Next
                    Features.RemoveAt(i)
                    didAStitch = True
                    Continue While
                End If
            Next
            ' No feature touches the end, so stop.
            Exit While
        End While
        Features(0) = baseStitch
        Return didAStitch
    End Function

    Private Sub Reverse(ByVal index As Integer)
        Dim pts As List(Of PointD) = Features(index)
        ' List.Reverse flips the list in place; the reassignment stores the same list.
        pts.Reverse()
        Features(index) = pts
    End Sub

    Private Sub chkCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCenter.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub chkDrawNode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDrawNode.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click

        ' The box text is converted implicitly to Double, so it must hold a number. MouseMove
        ' fills these boxes with the cursor position, so this recentres on the last position shown
        ' or on typed values.
        map_center.X = txtEasting.Text
        map_center.Y = txtNorthing.Text

        PictureBox1.Refresh()

    End Sub

    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        If SelectedFeature > -1 Then
            Try
                Dim sqlb As New SQLGeomBuilder.SQLGeomBuilder
                ' Builds a SqlGeometry from the point list and GeometryType; any exception while
                ' building or testing is reported as invalid.
                Dim SqlGeom As Microsoft.SqlServer.Types.SqlGeometry = sqlb.Array2SQLGeom(Features(SelectedFeature), GeometryType)
                MsgBox("Feature is Valid returns: " & SqlGeom.STIsValid().ToString)
            Catch
                MsgBox("Something went wrong building the feature so it must be invalid")
            End Try

        End If
    End Sub

    Private Sub btnFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFix.Click
        If SelectedFeature > -1 Then
            Try
                Dim sqlb As New SQLGeomBuilder.SQLGeomBuilder
                Dim SqlGeom As Microsoft.SqlServer.Types.SqlGeometry = sqlb.Array2SQLGeom(Features(SelectedFeature), GeometryType)
                ' MakeValid returns a new geometry. The message reports its STIsValid, and
                ' Features is left unchanged.
                SqlGeom = SqlGeom.MakeValid()

                MsgBox("Feature valid test returns: " & SqlGeom.STIsValid().ToString)
            Catch
                MsgBox("Unable to repair feature")
            End Try

        End If
    End Sub

    Private Sub rdbHide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbHide.CheckedChanged
        ' The hide view hides the grid; the other views show it.
        If rdbHide.Checked Then grdCoords.Visible = False Else grdCoords.Visible = True
        Me.PictureBox1.Refresh()
    End Sub

    Private Sub rdbAttrib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAttrib.CheckedChanged
        If rdbHide.Checked Then grdCoords.Visible = False Else grdCoords.Visible = True
        Me.PictureBox1.Refresh()
        ' The grid is refilled for the newly chosen view.
        reLoadGrid()
    End Sub

    Private Sub rdbNodes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNodes.CheckedChanged
        If rdbHide.Checked Then grdCoords.Visible = False Else grdCoords.Visible = True
        Me.PictureBox1.Refresh()
        reLoadGrid()
    End Sub

    Private Sub reLoadGrid()
        ' Needs data and a selected feature; otherwise the grid is left as it is.
        If Features Is Nothing Or SelectedFeature < 0 Then
            Exit Sub
        End If
        grdCoords.Rows.Clear()

        If rdbNodes.Checked Then
            ' The same two columns serve both views; the headers are renamed for each view.
            grdCoords.Columns(0).HeaderCell.Value = "X coord"
            grdCoords.Columns(1).HeaderCell.Value = "Y coord"
            'get current feature values
            Dim pts As List(Of PointD) = Features(SelectedFeature)
            'datagrid is 0 based loop populates the grid and sets the nodes value
            For r As Integer = 0 To pts.Count - 1
                grdCoords.Rows.Add()
                grdCoords.Rows(r).Cells(0).Value = pts(r).X
                grdCoords.Rows(r).Cells(1).Value = pts(r).Y

            Next r
        End If

        ' The attribute view needs names. Values come from the selected feature's entry, at the
        ' same position as their name.
        If rdbAttrib.Checked And Not AttributeNames Is Nothing Then
            grdCoords.Columns(0).HeaderCell.Value = "Attribute Name"
            grdCoords.Columns(1).HeaderCell.Value = "Value"
            grdCoords.Rows.Clear()
            'datagrid is 0 based loop populates the grid and sets the attribute values
            For r As Integer = 0 To AttributeNames.Count - 1
                grdCoords.Rows.Add()
                grdCoords.Rows(r).Cells(0).Value = AttributeNames(r)

                grdCoords.Rows(r).Cells(1).Value = AttributeValues(SelectedFeature)(r)

            Next r
        End If

    End Sub

#Region "Facilities to calculate the angle at each vertex"
    'Angle calculation functions
    Private Function DotProduct(ByVal Ax As Single, ByVal Ay As Single, ByVal Bx As Single, ByVal By As Single, ByVal Cx As Single, ByVal Cy As Single) As Single
        ' Get the vectors' coordinates.
        Dim BAx As Single = Ax - Bx
        Dim BAy As Single = Ay - By
        Dim BCx As Single = Cx - Bx
        Dim BCy As Single = Cy - By
        ' Dot product of BA and BC, both vectors starting at the vertex B.
        Return BAx * BCx + BAy * BCy
    End Function

    ''' <summary>
    ''' Z component of BA × BC. Its sign gives the turning direction at B, and together with the dot
    ''' product it gives the angle.
    ''' </summary>
    Private Function CrossProductLength(ByVal Ax As Single, ByVal Ay As Single, ByVal Bx As Single, ByVal By As Single, ByVal Cx As Single, ByVal Cy As Single) As Single
        ' Get the vectors' coordinates.
        Dim BAx As Single = Ax - Bx
        Dim BAy As Single = Ay - By
        Dim BCx As Single = Cx - Bx
        Dim BCy As Single = Cy - By
        ' Calculate the Z coordinate of the cross product.
        Return BAx * BCy - BAy * BCx
    End Function

    ''' <summary>
    ''' Angle of the vector (adj, opp) in radians, from -pi to pi. The atan of the ratio gives the
    ''' size, then the signs fix the quadrant. E.g. opp 1, adj -1: atan gives pi/4, and the negative
    ''' adj makes 3pi/4. A near-zero adj is taken as pi/2 so it is never divided by.
    ''' </summary>
    Private Function ATan2(ByVal opp As Single, ByVal adj As Single) As Single
        Dim angle As Single

        If Math.Abs(adj) < 0.0001 Then
            angle = Math.PI / 2
        Else
            angle = System.Math.Abs(System.Math.Atan(opp / adj))

        End If
        ' See if we are pointing in the negative x direction.
        If adj < 0 Then angle = Math.PI - angle

        ' See if we are pointing in the negative y direction.
        If opp < 0 Then angle = -angle

        Return angle
    End Function

    ''' <summary>
    ''' Signed angle ABC in degrees between BA and BC, computed as ATan2(cross, dot). E.g. A (1,0),
    ''' B (0,0), C (0,1) give dot 0 and cross 1, so 90. Callers take the absolute value.
    ''' </summary>
    Private Function GetAngle(ByVal Ax As Single, ByVal Ay As Single, ByVal Bx As Single, ByVal By As Single, ByVal Cx As Single, ByVal Cy As Single) As Single
        Dim DotProductValue As Single = DotProduct(Ax, Ay, Bx, By, Cx, Cy)
        Dim CrossProductLengthValue As Single = CrossProductLength(Ax, Ay, Bx, By, Cx, Cy)
        Dim Angle As Single = ATan2(CrossProductLengthValue, DotProductValue)
        Return Angle * (180 / Math.PI)

    End Function

#End Region ' End of functions to calculate the angle made at a vertex

#Region "Properties"

    ''' <summary>
    ''' Shows or hides the repair button.
    ''' </summary>
    WriteOnly Property ShowRepair() As Boolean
        Set(ByVal value As Boolean)
            pShowRepair = value
            btnFix.Visible = pShowRepair
        End Set
    End Property

    ''' <summary>
    ''' Setting stores the caller's list itself, so edits in the control change it. Nothing is
    ''' redrawn, recentred or deselected when it is set.
    ''' </summary>
    Property SpatialData() As List(Of List(Of PointD))
        Get
            Return Features
        End Get
        Set(ByVal value As List(Of List(Of PointD)))
            Features = value

        End Set
    End Property

    Property AttributeNames() As List(Of String)
        Get
            Return p_AttributeNames
        End Get
        Set(ByVal value As List(Of String))
            p_AttributeNames = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed first by feature, then by attribute position; delete removes entries at the feature
    ''' index.
    ''' </summary>
    Property AttributeValues() As ArrayList
        Get
            Return p_AttributeValues
        End Get
        Set(ByVal value As ArrayList)
            p_AttributeValues = value
        End Set
    End Property
    ''' <summary>
    ''' The values of GeometryType.
    ''' </summary>
    Public Enum GeometryTypes
        Point = 0
        Polyline = 1
        Polygon = 2
    End Enum
    ''' <summary>
    ''' 0 = point
    ''' 1 = line
    ''' 2 = polygon
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GeometryType() As Integer
        Get
            Return p_GeometryType
        End Get
        Set(ByVal value As Integer)
            ' Stored before the check, so a value outside the enum is kept after the message.
            p_GeometryType = value

            ' Point leaves the controls as they were. Line hides the fill, ring and append
            ' controls and relabels the buttons for stitching. Polygon shows them again.
            Select Case p_GeometryType
                Case GeometryTypes.Point

                Case GeometryTypes.Polyline
                    chkFillAll.Visible = False
                    chkFillSel.Visible = False
                    btnSelect.Text = "Line"
                    btnSelectRing.Visible = False
                    btnReverse.Text = "Stitch Line"
                    btnAppend.Visible = False

                Case GeometryTypes.Polygon
                    chkFillAll.Visible = True
                    chkFillSel.Visible = True
                    btnSelect.Text = "Poly"
                    btnSelectRing.Visible = True
                    btnReverse.Text = "Reverse Ring"
                    btnAppend.Visible = True

                Case Else
                    MsgBox("Invalid geometry type specified.  0 (point), 1 (Line), and 2 (Polygon)are valid.  You provided: " & p_GeometryType.ToString)

            End Select



        End Set
    End Property

    ''' <summary>
    ''' Repaints with the current view, e.g. after the caller changes data in place.
    ''' </summary>
    Sub RefreshMap()
        Me.PictureBox1.Refresh()
    End Sub
    ''' <summary>
    ''' Fits all the points. The centre goes to the middle of their bounding box and the scale to
    ''' whichever axis needs more units per pixel. E.g. x 0..200 and y 0..50 in a 400×300 box give
    ''' 0.5 against about 0.17, so scale 0.5 and centre (100,25). A single point or no points leaves
    ''' the scale not positive, and Paint then draws nothing.
    ''' </summary>
    Sub AutoCenterMap()
        If Features Is Nothing Then Exit Sub


        'turn off segment controls.
        chkMarkAngle.Enabled = False
        chkMarkTol.Enabled = False
        txtAngle.Enabled = False
        txtTol.Enabled = False

        ' Zoom out to show the whole map.
        Dim xmin As Double = 99999999999.9
        Dim xmax As Double = -99999999999.9
        Dim ymin As Double = 99999999999.9
        Dim ymax As Double = -99999999999.9
        For Each Shape In Features
            For Each pt As PointD In Shape
                If xmin > pt.X Then xmin = pt.X
                If ymin > pt.Y Then ymin = pt.Y
                If xmax < pt.X Then xmax = pt.X
                If ymax < pt.Y Then ymax = pt.Y
            Next
        Next

        map_center.X = (xmin + xmax) / 2
        map_center.Y = (ymin + ymax) / 2

        If (xmax - xmin) / PictureBox1.Width > (ymax - ymin) / PictureBox1.Height Then
            Scale_value = (xmax - xmin) / PictureBox1.Width
        Else
            Scale_value = (ymax - ymin) / PictureBox1.Height
        End If

        PictureBox1.Refresh()

    End Sub

#End Region

#Region " Refresh Map Image "

    ''' <summary>
    ''' Draws the features by GeometryType: points as markers, lines as polylines, polygons ring by
    ''' ring (holes stay open when filled), then the selection and the marks the check boxes ask for.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' No data, or no positive scale before AutoCenterMap, means there is nothing to draw.
        If Features Is Nothing Or Not Scale_value > 0 Then Exit Sub

        Dim g As Graphics = e.Graphics
        Dim Pen_selected As New System.Drawing.Pen(Color.Turquoise, 6)
        Dim Pen_Unselected As New System.Drawing.Pen(Color.Red, 2)
        Dim Pen_Ring As New System.Drawing.Pen(Color.Black, 2)
        Dim Pen_Seg As New System.Drawing.Pen(Color.Blue, 4)
        Dim Fill_Brush As New SolidBrush(Color.FromArgb(100, Color.Green))
        Dim r, n As Integer

        For f As Integer = 0 To Features.Count - 1
            ' Polygons are split into closed rings; a line or point feature is a single part.
            Dim rings As List(Of List(Of PointD)) = Parts(Features(f))
            Dim selected As Boolean = (f = SelectedFeature)
            Dim pen As Pen = Pen_Unselected
            If selected Then pen = Pen_selected

            ' Each ring's points in pixels.
            Dim screenRings As New List(Of PointF())
            For r = 0 To rings.Count - 1
                ' Converted once per ring, so the fill, the outline and the marks all use the same
                ' pixels.
                Dim ptfs(rings(r).Count - 1) As PointF
                For n = 0 To rings(r).Count - 1
                    ptfs(n) = ToScreen(rings(r)(n))
                Next n
                screenRings.Add(ptfs)
            Next r

            ' Fills every polygon or only the selected one, depending on the check boxes. All
            ' rings go into one path.
            If GeometryType = GeometryTypes.Polygon And (chkFillAll.Checked Or (chkFillSel.Checked And selected)) Then
                ' Alternate filling leaves the holes open.
                Dim path As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                For r = 0 To rings.Count - 1
                    If rings(r).Count > 2 Then path.AddPolygon(screenRings(r))
                Next r
                g.FillPath(Fill_Brush, path)
            End If

            For r = 0 To rings.Count - 1
                Dim ring As List(Of PointD) = rings(r)
                Dim ptfs() As PointF = screenRings(r)
                Select Case GeometryType
                    Case GeometryTypes.Point
                        For n = 0 To ptfs.Length - 1
                            ' Each point is drawn as a 6-pixel square centred on it.
                            g.DrawRectangle(pen, ptfs(n).X - 3, ptfs(n).Y - 3, 6, 6)
                        Next n
                    Case GeometryTypes.Polyline
                        If ptfs.Length > 1 Then g.DrawLines(pen, ptfs)
                    Case GeometryTypes.Polygon
                        ' Within a selected feature only the selected ring, if any, is highlighted.
                        If ptfs.Length < 2 Then
                        ElseIf selected And SelectRing > -1 And SelectRing <> r Then
                            g.DrawPolygon(Pen_Ring, ptfs)
                        Else
                            g.DrawPolygon(pen, ptfs)
                        End If
                End Select

                For n = 0 To ring.Count - 1
                    ' Node squares first, then short-segment marks: a magenta circle where the
                    ' distance to the next node is under the tolerance box value in map units. Val
                    ' reads a non-numeric box as 0, so no marks appear.
                    If chkDrawNode.Checked Then g.FillRectangle(Brushes.Black, ptfs(n).X - 2, ptfs(n).Y - 2, 4, 4)
                    If chkMarkTol.Checked And n < ring.Count - 1 Then
                        If Math.Sqrt((ring(n).X - ring(n + 1).X) ^ 2 + (ring(n).Y - ring(n + 1).Y) ^ 2) < Val(txtTol.Text) Then
                            g.DrawEllipse(Pens.Magenta, ptfs(n).X - 6, ptfs(n).Y - 6, 12, 12)
                        End If
                    End If
                    ' A ring's first node takes the node before its closing node as its neighbour;
                    ' a line's end nodes have no angle.
                    Dim A As PointD = Nothing
                    Dim c As PointD = Nothing
                    ' Neighbours for the angle mark. For the ring A B C A, node 0 uses C and B,
                    ' nodes 1 and 2 use their list neighbours, and the closing copy gets no mark.
                    If GeometryType = GeometryTypes.Polygon And n = 0 And ring.Count > 2 Then
                        A = ring(ring.Count - 2)
                        c = ring(1)
                    ElseIf (GeometryType = GeometryTypes.Polygon And n < ring.Count - 1 And ring.Count > 2) Or (GeometryType = GeometryTypes.Polyline And n > 0 And n < ring.Count - 1) Then
                        A = ring(n - 1)
                        c = ring(n + 1)
                    End If
                    If chkMarkAngle.Checked And Not A Is Nothing Then
                        ' Orange circle where the absolute angle is below the angle box value, in
                        ' degrees.
                        If Math.Abs(GetAngle(A.X, A.Y, ring(n).X, ring(n).Y, c.X, c.Y)) < Val(txtAngle.Text) Then
                            g.DrawEllipse(Pens.Orange, ptfs(n).X - 8, ptfs(n).Y - 8, 16, 16)
                        End If
                    End If
                Next n
            Next r
        Next

        ' The selected node and its segment to the next node.
        If SelectedFeature > -1 And SelectedFeature < Features.Count And SelectSeg > -1 Then
            Dim F As List(Of PointD) = Features(SelectedFeature)
            ' The bounds checks keep an index left over from a delete from being drawn.
            If SelectSeg < F.Count Then
                Dim node As PointF = ToScreen(F(SelectSeg))
                If SelectSeg < F.Count - 1 Then g.DrawLine(Pen_Seg, node, ToScreen(F(SelectSeg + 1)))
                g.DrawEllipse(Pen_Seg, node.X - 5, node.Y - 5, 10, 10)
            End If
        End If

        If chkCenter.Checked Then
            ' Crosshair through the picture box centre, which is where map_center is drawn.
            g.DrawLine(Pens.Black, CSng(PictureBox1.Width / 2), 0, CSng(PictureBox1.Width / 2), PictureBox1.Height)
            g.DrawLine(Pens.Black, 0, CSng(PictureBox1.Height / 2), PictureBox1.Width, CSng(PictureBox1.Height / 2))
        End If
    End Sub

    ''' <summary>
    ''' Map to pixel, the inverse of the mouse handlers.
    ''' </summary>
    Private Function ToScreen(ByVal pt As PointD) As PointF
        Dim min_x As Double = map_center.X - PictureBox1.Width * Scale_value / 2
        Dim min_y As Double = map_center.Y - PictureBox1.Height * Scale_value / 2
        ' Inverse of the mouse conversion: e.g. width 400, height 300, centre (100,25) and scale
        ' 0.5 map (100,25) to pixel (200,150).
        Return New PointF(CSng((pt.X - min_x) / Scale_value), CSng(PictureBox1.Height - (pt.Y - min_y) / Scale_value))
    End Function

    ''' <summary>
    ''' A polygon's rings, each closed by repeating its first point; a point or line feature is one
    ''' part.
    ''' </summary>
    Private Function Parts(ByVal pts As List(Of PointD)) As List(Of List(Of PointD))
        Dim result As New List(Of List(Of PointD))
        If GeometryType <> GeometryTypes.Polygon Then
            result.Add(pts)
            Return result
        End If
        Dim start As Integer = 0
        Dim ring As New List(Of PointD)
        ' Each point is added to the current ring. When a later point equals the ring's first
        ' point, the ring is complete and a new one starts after it. Points after the last closing
        ' form no ring and are not returned.
        For i As Integer = 0 To pts.Count - 1
            ring.Add(pts(i))
            If pts(i) = pts(start) And i > start Then
                result.Add(ring)
                ring = New List(Of PointD)
                start = i + 1
            End If
        Next
        Return result
    End Function

    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        ' Repaint so the view follows the new size; the scale is kept, so more or less of the map
        ' shows.
        PictureBox1.Refresh()
    End Sub


#End Region

    ''' <summary>
    ''' Mark options repaint at once, so the marks follow the check box.
    ''' </summary>
    Private Sub chkMarkTol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarkTol.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub chkMarkAngle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarkAngle.CheckedChanged
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Each edit repaints, so the tolerance is read again by Val on every keystroke.
    ''' </summary>
    Private Sub txtTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTol.TextChanged
        PictureBox1.Refresh()
    End Sub

    Private Sub txtAngle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAngle.TextChanged
        PictureBox1.Refresh()
    End Sub


End Class
