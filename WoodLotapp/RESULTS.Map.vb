' Lets the user pan and zoom a map of polygon layers in PictureBox1, and keeps the form's entries
' in the user settings. The mouse handlers change only the view state (map_center, map_width,
' map_height) and then call Refresh, so the Paint handler redraws from that state. Paint draws the
' opening, SU and FC layers, converting each vertex from map units to pixels for the current view.
' Load fills the form's controls from My.Settings, and FormClosing writes them back.
Imports CommonClasses
Imports SQLGeomBuilder
Imports System.Data.SqlClient
Imports SpatialViewerControl

Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

#Region "resizepicturebox"
    ''' <summary>
    ''' mouse_moved stays False until a MouseMove arrives, which is how MouseUp tells a click from a
    ''' drag.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        dragging = True
        mouse_moved = False
        mouse_down.X = e.X
        mouse_down.Y = e.Y
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' Exit if we're not dragging.
        If Not dragging Then Exit Sub
        mouse_moved = True

        ' Drag the image to the current position.
        Dim dx As Double = e.X - mouse_down.X
        ' The pixel offset becomes map units as a fraction of the box size times the map size. X
        ' is subtracted so the map follows the cursor, and Y is added because screen Y grows
        ' downward while map Y grows upward. For example, a 50 px move right in a 500 px box with
        ' map_width 50 moves the centre 5 units left.
        Dim dy As Double = e.Y - mouse_down.Y
        ' Resetting the anchor makes each move apply only the change since the previous event, not
        ' the total change since the button went down.
        mouse_down.X = e.X
        mouse_down.Y = e.Y

        ' Move the map center.
        map_center.X -= dx / PictureBox1.Width * map_width
        map_center.Y += dy / PictureBox1.Height * map_height

        ' Redraw.
        PictureBox1.Refresh()
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' Check for a simple click.
        mouse_up.X = e.X
        mouse_up.Y = e.Y
        ' A press and release with no movement centres the map on the clicked point and then zooms
        ' about it.
        If Not mouse_moved Then
            ' There was no movement during the drag.
            ' Interpret it as a click instead of a drag.

            ' Center the map where the user clicked.
            map_center.X = CDbl(e.X / PictureBox1.Width * map_width) + _
                (map_center.X - map_width / 2)
            ' The old xmin is map_center minus half the width, plus the click's fraction of the
            ' width. With centre X 100, width 50 and a 500 px box, a click at x 250 gives 25 + 75
            ' = 100. Y uses Height - e.Y to flip the screen axis.
            map_center.Y = CDbl((PictureBox1.Height - e.Y) / PictureBox1.Height * map_height) + _
                (map_center.Y - map_height / 2)

            ' The left button halves the visible extent, and any other button doubles it.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Zoom in.
                map_width /= 2
                map_height /= 2
            Else
                ' Zoom out.
                map_width *= 2
                map_height *= 2
            End If
            PictureBox1.Refresh()
        Else
            ' End dragging the image.
            If dragging Then
                ' Because MouseMove keeps resetting mouse_down, this is only the leftover offset
                ' since the last move event.
                Dim dx As Double = mouse_up.X - mouse_down.X
                Dim dy As Double = mouse_up.Y - mouse_down.Y

                ' Move the map center.
                map_center.X -= dx / PictureBox1.Width * map_width
                map_center.Y += dy / PictureBox1.Height * map_height
                PictureBox1.Refresh()
            End If
        End If
        ' Cleared on both paths, so a later MouseMove without a press does nothing.
        dragging = False
    End Sub
#End Region

    Private Sub PictureBox1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim poly As List(Of List(Of PointD)) = Nothing
        Dim i, j, k As Integer
        Dim pen1 As Pen = Nothing

        ' The layers are drawn in a fixed order (openings, SUs, FCs), so later layers paint over
        ' earlier ones. SelectedFeatureClass 1, 2 or 3 gives that layer a red, 2 px outline.
        For m As Integer = 0 To 2 Step 1
            Select Case m
                Case 0 'the openings
                    poly = Openpoly
                    If SelectedFeatureClass = 1 Then
                        pen1 = New Pen(Color.Red, 2)
                    Else
                        pen1 = New Pen(Color.Black, 1)
                    End If
                    ' SelectedPoly holds the index of the highlighted polygon within the current
                    ' layer only.
                    SelectedPoly = SelectedOpen
                Case 1 'SUs
                    poly = SUpoly
                    If SelectedFeatureClass = 2 Then
                        pen1 = New Pen(Color.Red, 2)
                    Else
                        pen1 = New Pen(Color.Black, 1)
                    End If
                    SelectedPoly = SelectedSU
                Case 2 'FCs
                    poly = FCpoly
                    If SelectedFeatureClass = 3 Then
                        pen1 = New Pen(Color.Red, 2)
                    Else
                        pen1 = New Pen(Color.Black, 1)
                    End If
                    SelectedPoly = SelectedFC
            End Select
            ' Layers that are Nothing or empty are skipped.
            If poly IsNot Nothing AndAlso poly.Count > 0 Then
                ' Make the drawing area.
                Dim pen2 As Pen = New Pen(Color.Turquoise, 6)

                ' Define transformation parameters.
                Dim xmin As Double = map_center.X - map_width / 2
                Dim ymin As Double = map_center.Y - map_height / 2
                Dim xmax As Double = map_center.X + map_width / 2
                Dim ymax As Double = map_center.Y + map_height / 2

                For k = 0 To poly.Count - 1 Step 1
                    Dim curr_poly As List(Of PointD) = poly(k)
                    Dim new_poly As New List(Of PointD)
                    For i = 0 To curr_poly.Count - 1 Step 1
                        Dim new_pt As New PointD
                        ' Screen X is the distance from the left edge divided by map units per
                        ' pixel. With map_center (100, 200), map_width 50, map_height 40 and a
                        ' 500x400 box, xmin is 75 and ymin is 180, so point (100, 200) maps to (250,
                        ' 200), the box centre.
                        new_pt.X = (curr_poly(i).X - xmin) / ((xmax - xmin) / PictureBox1.Width)
                        new_pt.Y = PictureBox1.Height - (curr_poly(i).Y - ymin) / ((ymax - ymin) / PictureBox1.Height)
                        new_poly.Add(new_pt)
                    Next i

                    Dim draw_area As Graphics = e.Graphics
                    ' pnts has the same length as curr_poly, because new_poly holds one
                    ' transformed point per source vertex.
                    Dim pnts() As PointD = New PointD(curr_poly.Count - 1) {}
                    For i = 0 To new_poly.Count - 1 Step 1
                        pnts(i) = new_poly(i)
                    Next i

                    ' Draw the sides adjacent to vertices.
                    Dim next_point As Integer = 0
                    ' A list can hold several rings. A ring ends when a point equals its first
                    ' point, and the next ring starts after it. For A,B,C,A,D,E,F,D this draws
                    ' indices 0 to 3 and 4 to 7. Points after the last closing point are not
                    ' drawn.
                    For i = 1 To pnts.GetUpperBound(0) Step 1
                        If pnts(i) = pnts(next_point) And (i <> next_point) Then
                            ' We've found a closed sub-polygon. Draw it.
                            Dim sub_poly(i - next_point) As PointD
                            j = 0
                            For n As Integer = next_point To i Step 1
                                sub_poly(j) = pnts(n)
                                j += 1
                            Next n

                            ' Start the next polygon at the following point.
                            next_point = i + 1

                            ' DrawPolygon takes PointF, so each vertex is copied from its ptF
                            ' member.
                            Dim SinglePoint() As PointF = New PointF(sub_poly.Length - 1) {}
                            For p As Integer = 0 To sub_poly.Length - 1 Step 1
                                Dim pf As New PointF
                                pf.X = sub_poly(p).ptF.X
                                pf.Y = sub_poly(p).ptF.Y
                                SinglePoint(p) = pf

                            Next p
                            ' The selected polygon's rings get the wide turquoise pen instead of
                            ' the layer pen.
                            If SelectedPoly = k Then
                                draw_area.DrawPolygon(pen2, SinglePoint)
                            Else
                                draw_area.DrawPolygon(pen1, SinglePoint)
                            End If

                        End If
                    Next i
                Next k
                ' Both pens are created anew for each layer, so they are disposed on each pass.
                pen2.Dispose()
            End If
            pen1.Dispose()
        Next m
    End Sub
    ''' <summary>
    ''' The assignments run in order, so a failure stops the remaining ones and shows the error
    ''' text.
    ''' </summary>
    Private Sub RESULTS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmbProjection.Text = My.Settings.Projection
            SubmissionDir = My.Settings.DefaultSubmissionDirectory
            txtEmail.Text = My.Settings.EmailAddress
            txtPhone.Text = My.Settings.PhoneNumber
            cmbDistrict.Text = My.Settings.DiscrictCode
            txtClient.Text = My.Settings.ClientCode
            txtClientLoc.Text = My.Settings.ClientLocationCode
            txtClientContact.Text = My.Settings.RsltClientContact
            txtCuttingPermit.Text = My.Settings.RsltTimberMark
        Catch
            MsgBox("Error loading preferences:" & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors Load, plus DefaultShapeDir from ShapeDir, which Load does not read back.
    ''' </summary>
    Private Sub RESULTS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            My.Settings.Projection = cmbProjection.Text
            My.Settings.DefaultShapeDir = ShapeDir
            My.Settings.DefaultSubmissionDirectory = SubmissionDir
            My.Settings.EmailAddress = txtEmail.Text
            My.Settings.PhoneNumber = txtPhone.Text
            My.Settings.DiscrictCode = cmbDistrict.Text
            My.Settings.ClientCode = txtClient.Text
            My.Settings.ClientLocationCode = txtClientLoc.Text
            My.Settings.RsltClientContact = txtClientContact.Text
            My.Settings.RsltTimberMark = txtCuttingPermit.Text
        Catch
            MsgBox("Error saving preferences:" & Err.Description)
        End Try
    End Sub


End Class
