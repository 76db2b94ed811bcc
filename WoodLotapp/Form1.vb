' Shows a form for editing harvest-application data that reads a submission XML file, writes a new
' one, and draws each cut block's outline in a map picture box. Opening a file fills the header
' fields, one grid row per cut block and the polygons list, then sets the data extents and
' re-centres the view. The grid rows and the polygons list are index-aligned, so row i goes with
' polygon i when drawing the highlighted block and when generating GML. The view is held as a
' centre point plus a width and height in data units, which the mouse handlers pan and zoom and
' Paint maps to pixels. Generating validates the fields, builds the XML text in a StringBuilder
' and hands it to a preview dialog.
Imports CommonClasses

Public Class Form1

    ''' <summary>
    ''' Bounding box of all loaded coordinates, in data units. The sentinels start inverted so the
    ''' first real point replaces both the min and the max; btnZoom reads these to re-centre after
    ''' the edit dialog.
    ''' </summary>
    Public minX As Double = 9999999999.0
    Public minY As Double = 9999999999.0
    Public maxX As Double = -9999999999.0
    Public maxY As Double = -9999999999.0


    ''' <summary>
    ''' The visible window is map_center plus or minus half of map_width and map_height, in data
    ''' units. Panning, click-zooming and Paint all read or change these three values.
    ''' </summary>
    Public map_center As PointD
    Public map_width As Double
    Public map_height As Double
    ''' <summary>
    ''' One point list per cut block, in the same order as the grid rows. A single list may hold
    ''' several closed rings one after another, and Paint splits them again.
    ''' </summary>
    Public polygons As List(Of List(Of PointD))

    ''' <summary>
    ''' dragging is true between MouseDown and MouseUp; mouse_moved records whether any move
    ''' happened in between, which decides between a pan and a click-zoom on release.
    ''' </summary>
    Public dragging As Boolean
    Public mouse_moved As Boolean
    ''' <summary>
    ''' During a drag this holds the last pointer position seen, not the press position, because
    ''' MouseMove overwrites it after each step.
    ''' </summary>
    Public mouse_down As New PointD
    Public mouse_up As New PointD
    ''' <summary>
    ''' Cleared before the edit dialog opens and tested after it closes, so only a change made while
    ''' the dialog is open rebuilds the grid and resets the view.
    ''' </summary>
    Public SpatialChanged As Boolean
    Public Submission As System.Text.StringBuilder
    ''' <summary>
    ''' Index of the polygon drawn with the thick pen; RowEnter keeps it equal to the current grid
    ''' row.
    ''' </summary>
    Dim SelectedPoly As Integer = 0
    ''' <summary>
    ''' Folders remembered between runs through My.Settings; the submission folder is also updated
    ''' whenever a file is opened.
    ''' </summary>
    Public SubmissionDir As String
    Public ShapeDir As String


    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Start dragging.
        dragging = True
        ' Reset on every press so a press and release with no movement in between counts as a
        ' click.
        mouse_moved = False
        mouse_down.X = e.X
        mouse_down.Y = e.Y
    End Sub




    ''' <summary>
    ''' Pans the view while a button is held, by the pointer's movement since the last event.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' If we aren't dragging, do nothing.
        If Not dragging Then Exit Sub

        ' We are dragging. We moved.
        mouse_moved = True

        ' Make things relative to the mouse down point.
        Dim dx As Double = e.X - mouse_down.X
        Dim dy As Double = e.Y - mouse_down.Y

        ' Update for the next relative move.
        mouse_down.X = e.X
        ' Storing the current position makes the next delta relative to this event, so the steps
        ' add up to the whole drag without being counted twice.
        mouse_down.Y = e.Y

        ' Move the view by the mouse change in pixels.
        map_center.X = map_center.X - dx / _
            PictureBox1.Width * map_width
        ' Pixels become data units as pixels / picture width * map_width. With a 500 px wide box,
        ' a map_width of 1000 and a 50 px drag to the right, the centre moves 100 units left, so
        ' the content follows the pointer. Y is added because screen Y grows downward while data Y
        ' grows upward.
        map_center.Y = map_center.Y + dy / _
            PictureBox1.Height * map_height

        ' Redraw.
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' On release, either click-zooms around the clicked point or finishes a pan.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        mouse_up.X = e.X
        mouse_up.Y = e.Y

        If Not mouse_moved Then
            ' The user didn't move the mouse, so just
            ' zoom in or out on the point that was clicked.

            ' Center the view here.
            map_center.X = ((e.X / PictureBox1.Width) * map_width) + (map_center.X - map_width / 2)
            ' The left edge of the view (centre minus half the width) plus the clicked fraction of
            ' the width gives the clicked data X. With a 400 px box, width 800 and centre 1000, a
            ' click at x = 100 gives 600 + 200 = 800. Y uses the flipped pixel row for the same
            ' reason as in MouseMove.
            map_center.Y = ((PictureBox1.Height - e.Y) / PictureBox1.Height * map_height) + (map_center.Y - map_height / 2)

            ' The new centre is set before the size changes, so the clicked point stays in the
            ' middle of the zoomed view.
            If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
                ' Left click scrolls in by a factor of 2.
                map_width /= 2
                map_height /= 2
            Else
                ' Right click scrolls out by a factor of 2.
                map_width *= 2
                map_height *= 2
            End If

            ' Redraw.
            PictureBox1.Refresh()

        Else
            ' The user moved the mouse, so we need to update the view.

            If dragging Then
                ' Make things relative to the mouse down point.
                Dim dx As Double = mouse_up.X - mouse_down.X
                ' Only the distance since the last MouseMove is left to apply, because mouse_down
                ' was advanced on each move.
                Dim dy As Double = mouse_up.Y - mouse_down.Y

                ' Move the view by the mouse change in pixels.
                map_center.X = map_center.X - dx / _
                    PictureBox1.Width * map_width
                map_center.Y = map_center.Y + dy / _
                    PictureBox1.Height * map_height

                ' Redraw.
                PictureBox1.Refresh()
            End If
        End If

        ' We are no longer dragging.
        dragging = False
    End Sub

    ''' <summary>
    ''' Draws every polygon, turning data coordinates into pixel coordinates for the current window
    ''' and splitting each block's list into closed rings.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Nothing is drawn before Load creates the list.
        If polygons Is Nothing Then
        Else

            Dim i As Integer
            Dim X As Integer
            ' Both pens are created on every paint and disposed after the loop; the selected block
            ' gets a thicker, differently coloured outline.
            Dim Pen_selected As New System.Drawing.Pen(Color.Turquoise, 6)
            Dim Pen_Unselected As New System.Drawing.Pen(Color.Red, 2)

            '  draw the polygons
            Dim xmin As Double
            Dim ymin As Double
            Dim xmax As Double
            Dim ymax As Double
            Dim new_pt As PointD
            Dim this_poly As List(Of PointD)
            Dim tmp_pts As List(Of PointD)

            ' The edges of the window in data units, taken from the centre and the size.
            xmin = map_center.X - map_width / 2
            ymin = map_center.Y - map_height / 2
            xmax = map_center.X + map_width / 2
            ymax = map_center.Y + map_height / 2

            For i = 0 To polygons.Count() - 1
                this_poly = polygons.Item(i)

                tmp_pts = New List(Of PointD)
                For X = 0 To this_poly.Count() - 1
                    new_pt = New PointD
                    ' Data X is scaled to pixels. With xmin 0, xmax 1000 and a 500 px box, X = 250
                    ' lands at pixel 125.
                    new_pt.X = (this_poly(X).X - xmin) / ((xmax - xmin) / PictureBox1.Width)

                    'translate the y value.
                    new_pt.Y = PictureBox1.Height - (this_poly(X).Y - ymin) / ((ymax - ymin) / PictureBox1.Height)
                    ' Y is flipped by subtracting from the picture height, so larger data Y is
                    ' drawn higher on screen.
                    tmp_pts.Add(new_pt)
                Next X

                Dim g As Graphics = e.Graphics

                '*** copy tmp_pts into scrToGrpts
                Dim scrToGrpts(this_poly.Count - 1) As CommonClasses.PointD

                ' The converted points are copied into an array so the ring scan below can index
                ' them by position.
                For X = 0 To tmp_pts.Count - 1
                    scrToGrpts(X) = tmp_pts(X)
                Next X


                ' poly_start marks the first point of the ring being collected; a ring closes at
                ' the first later point that compares equal to it.
                Dim poly_start As Integer = 0
                Dim poly_end As Integer

                For poly_end = 1 To scrToGrpts.GetUpperBound(0)

                    ' After a ring closes, poly_start becomes poly_end + 1, so on the next pass
                    ' both indexes are equal; the extra test keeps a point from closing a ring
                    ' against itself.
                    If scrToGrpts(poly_end) = scrToGrpts(poly_start) And Not poly_end = poly_start Then   ' this is the end of a polygon

                        ' The ring array includes both the start point and the repeated closing
                        ' point.
                        Dim partpts(poly_end - poly_start) As PointD

                        Dim partpolycount As Integer = 0
                        ' here we loop through adding the parts to partpoly
                        For X = poly_start To poly_end
                            partpts(partpolycount) = scrToGrpts(X)
                            partpolycount = partpolycount + 1
                        Next
                        ' The next ring begins right after the closing point of this one, so
                        ' several rings stored in one block's list are drawn as separate polygons.
                        poly_start = poly_end + 1


                        ' DrawPolygon needs PointF values, so each point's ptF coordinates are
                        ' copied over.
                        Dim ptfs(partpts.Length - 1) As PointF
                        For X = 0 To partpts.Length - 1
                            Dim ptf As New PointF
                            ptf.X = partpts(X).ptF.X
                            ptf.Y = partpts(X).ptF.Y

                            ptfs(X) = ptf
                        Next

                        ' Every ring of the block whose index matches the selected grid row is
                        ' highlighted.
                        If SelectedPoly = i Then
                            g.DrawPolygon(Pen_selected, ptfs)
                        Else
                            g.DrawPolygon(Pen_Unselected, ptfs)
                        End If


                    End If

                Next poly_end

            Next i
            Pen_selected.Dispose()
            Pen_Unselected.Dispose()


        End If



    End Sub

    ''' <summary>
    ''' Passes the data extents and current view to the edit dialog, waits for it to close, and then
    ''' rebuilds the grid and recentres if the spatial data changed.
    ''' </summary>
    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom.Click

        ' The flag must be cleared before ShowDialog so a True value afterwards can only come from
        ' this visit to the dialog.
        SpatialChanged = False
        MapEdit.map_minX = minX
        MapEdit.map_minY = minY
        MapEdit.map_maxX = maxX
        MapEdit.map_maxY = maxY
        MapEdit.map_center = map_center
        MapEdit.map_width = map_width
        MapEdit.map_height = map_height

        MapEdit.ShowDialog()

        If SpatialChanged = True Then
            'clear the grid and repopulate 
            DataGridView1.Rows.Clear()
            For i = 1 To polygons.Count - 1
                DataGridView1.Rows.Add()
            Next

            ' recalc the centre of the map space so it is viewable
            map_center.X = (Me.maxX + Me.minX) / 2
            ' The new view is centred on the midpoint of the extents and sized to exactly fit
            ' them, so all polygons are visible.
            map_center.Y = (Me.maxY + Me.minY) / 2

            map_width = maxX - minX
            map_height = maxY - minY

        End If
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Stores the current field values and folders in My.Settings as the form closes; any error is
    ''' reported in a message box and does not stop the close.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The property names must match those read in Form1_Load, so the two lists change
        ' together.
        Try
            My.Settings.Projection = cmbProjection.Text
            My.Settings.DefaultShapeDir = ShapeDir
            My.Settings.DefaultSubmissionDirectory = SubmissionDir
            My.Settings.EmailAddress = txtEmail.Text
            My.Settings.PhoneNumber = txtPhone.Text
            My.Settings.DiscrictCode = cmbDistrict.Text
            My.Settings.ClientCode = txtClient.Text
            My.Settings.ClientLocationCode = txtClientLoc.Text
            My.Settings.ForestFileID = txtForestFileID.Text
            My.Settings.AppDescription = txtAppDesc.Text
            My.Settings.AppPurpose = cmbAppPurpose.Text
            My.Settings.CPID = txtCPID.Text
            My.Settings.Location = txtLocation.Text
            My.Settings.MarkingInstrument = cmbMarkInst.Text
            My.Settings.MarkingMethod = cmbMarkMethod.Text
            My.Settings.DeciduousIndicator = chkDecid.Checked
            My.Settings.CatastrophicIndicator = chkCat.Checked
            My.Settings.CruiseBasedIndicator = chkCruise.Checked
            My.Settings.CrowGrantedIndicator = chkCrown.Checked
        Catch
            MsgBox("Error saving preferences: " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the view and polygon state, restores saved field values, and sets the extents and
    ''' view to their empty starting values.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The folders are given defaults before the settings are read, so they keep those values
        ' if reading fails first.
        map_center = New PointD
        ShapeDir = "C:\"
        SubmissionDir = "C:\"

        ' Created here so Paint, opening a file and generating all find a list, even an empty one.
        polygons = New List(Of List(Of PointD))


        Try

            cmbProjection.Text = My.Settings.Projection
            ShapeDir = My.Settings.DefaultShapeDir
            SubmissionDir = My.Settings.DefaultSubmissionDirectory
            txtEmail.Text = My.Settings.EmailAddress
            txtPhone.Text = My.Settings.PhoneNumber
            cmbDistrict.Text = My.Settings.DiscrictCode
            txtClient.Text = My.Settings.ClientCode
            txtClientLoc.Text = My.Settings.ClientLocationCode
            txtForestFileID.Text = My.Settings.ForestFileID
            txtAppDesc.Text = My.Settings.AppDescription
            cmbAppPurpose.Text = My.Settings.AppPurpose
            txtCPID.Text = My.Settings.CPID
            txtLocation.Text = My.Settings.Location
            cmbMarkInst.Text = My.Settings.MarkingInstrument
            cmbMarkMethod.Text = My.Settings.MarkingMethod
            chkDecid.Checked = My.Settings.DeciduousIndicator
            chkCat.Checked = My.Settings.CatastrophicIndicator
            chkCruise.Checked = My.Settings.CruiseBasedIndicator
            chkCrown.Checked = My.Settings.CrowGrantedIndicator
        Catch
            MsgBox("Error loading preferences:" & Err.Description)
        End Try

        ' Inverted sentinels again, so the first loaded point becomes both the min and the max.
        minX = 999999999.0
        minY = 999999999.0
        maxX = -999999999.0
        maxY = -999999999.0
        map_center.X = 0
        map_center.Y = 0

        ' A very large window is shown until a file is loaded and the view is fitted to its
        ' extents.
        map_width = 999999999.0
        map_height = 999999999.0

    End Sub

    ''' <summary>
    ''' Builds the submission XML as text, checking fields along the way. A failed check shows a
    ''' message and leaves without showing the preview, so a partial document is never shown.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        ' A fresh builder each time, so output from an earlier click that stopped early is
        ' dropped.
        Submission = New System.Text.StringBuilder

        Submission.Append("<?xml version=""1.0"" encoding=""UTF-8""?>")

        Submission.Append("<esf:ESFSubmission xmlns:esf=""http://www.for.gov.bc.ca/schema/esf"" xmlns:gml=""http://www.opengis.net/gml"" xmlns:mof=""http://www.for.gov.bc.ca/schema/base"" xmlns:fta=""http://www.for.gov.bc.ca/schema/fta"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:schemaLocation=""http://www.for.gov.bc.ca/schema/esf" & " http://www.for.gov.bc.ca/schema/esf/1/xsd/MOF/esf-submission.xsd" & " http://www.for.gov.bc.ca/schema/fta" & " http://www.for.gov.bc.ca/schema/fta/9/xsd/MOF/mof-fta.xsd"">" & vbCrLf)

        Submission.Append("<esf:submissionMetadata>" & vbCrLf)
        Submission.Append("   <esf:emailAddress>mailto:" & txtEmail.Text & "</esf:emailAddress>" & vbCrLf)
        Submission.Append("   <esf:telephoneNumber>" & txtPhone.Text & "</esf:telephoneNumber>" & vbCrLf)
        Submission.Append("</esf:submissionMetadata>" & vbCrLf)

        Submission.Append("<esf:submissionContent>" & vbCrLf)
        Submission.Append("   <fta:FTASubmission>" & vbCrLf)

        Submission.Append("      <gml:boundedBy>" & vbCrLf)
        Submission.Append("         <gml:null>inapplicable</gml:null>" & vbCrLf)
        Submission.Append("      </gml:boundedBy>" & vbCrLf)

        Submission.Append("      <fta:submissionMetadataProperty>" & vbCrLf)
        Submission.Append("         <fta:SubmissionMetadata>" & vbCrLf)
        ' The district check only returns once the header has been written into the builder; a
        ' failing check leaves the builder partial and unused.
        If cmbDistrict.Text.Length < 3 Then
            MsgBox("Please enter a valid district code")
            Exit Sub
        End If

        ' Padding before Substring means a short entry cannot throw; the first three characters
        ' form the code, so a list entry starting with a three-letter code yields just that code.
        Submission.Append("            <fta:districtCode>" & ((cmbDistrict.Text & "   ").Substring(0, 3)).Trim & "</fta:districtCode>" & vbCrLf)
        Submission.Append("            <fta:clientCode>" & txtClient.Text & "</fta:clientCode>" & vbCrLf)
        ' A blank client location is replaced with "00" in the text box itself, so the value also
        ' stays for later runs.
        If txtClientLoc.Text.Trim.Length = 0 Then
            txtClientLoc.Text = "00"
            MsgBox("Client Location must not be blank.  Set to 00 for now")
        End If
        Submission.Append("            <fta:clientLocationCode>" & txtClientLoc.Text & "</fta:clientLocationCode>" & vbCrLf)
        Submission.Append("         </fta:SubmissionMetadata>" & vbCrLf)
        Submission.Append("      </fta:submissionMetadataProperty>" & vbCrLf)

        Submission.Append("      <fta:submissionItem>" & vbCrLf)

        Submission.Append("         <fta:HarvestApplicationWithCP>" & vbCrLf)

        Submission.Append("            <gml:boundedBy><gml:null>inapplicable</gml:null></gml:boundedBy>" & vbCrLf)

        ' The file ID is written with a leading W; opening a file removes the first character to
        ' undo this.
        Submission.Append("            <fta:forestFileID>W" & txtForestFileID.Text & "</fta:forestFileID>" & vbCrLf)
        Submission.Append("            <fta:applicationDescription>" & Security.SecurityElement.Escape(txtAppDesc.Text) & "</fta:applicationDescription>" & vbCrLf)
        Submission.Append("            <fta:district>" & ((cmbDistrict.Text & "   ").Substring(0, 3)).Trim & "</fta:district>" & vbCrLf)
        If cmbAppPurpose.Text.Length = 0 Then
            MsgBox("Please enter a valid Application Purpose code")
            Exit Sub
        End If
        ' Only the first character of the purpose is sent, so "New" gives N and "Amend" gives A,
        ' matching the letters read back when a file is opened.
        Submission.Append("            <fta:applicationPurpose>" & ((cmbAppPurpose.Text & " ").Substring(0, 1)).Trim & "</fta:applicationPurpose>" & vbCrLf)
        If txtCPID.Text.Trim.Length = 0 Then
            MsgBox("You must specify a CP ID")
            txtCPID.BackColor = Color.Red
            Exit Sub
        End If
        ' Only the description and location fields go through SecurityElement.Escape; the other
        ' text is inserted as typed.
        Submission.Append("            <fta:cuttingPermitID>" & txtCPID.Text & "</fta:cuttingPermitID>" & vbCrLf)
        Submission.Append("            <fta:location>" & Security.SecurityElement.Escape(txtLocation.Text) & "</fta:location>" & vbCrLf)
        If cmbMarkInst.Text.Length = 0 Then
            MsgBox("Please enter a valid Marking Instrument Code")
            Exit Sub
        End If
        Submission.Append("            <fta:markingInstrumentCode>" & ((cmbMarkInst.Text & " ").Substring(0, 1)).Trim & "</fta:markingInstrumentCode>" & vbCrLf)
        If cmbMarkMethod.Text.Length = 0 Then
            MsgBox("Please enter a valid Mark Method code")
            Exit Sub
        End If
        Submission.Append("            <fta:markingMethodCode>" & ((cmbMarkMethod.Text & " ").Substring(0, 1)).Trim & "</fta:markingMethodCode>" & vbCrLf)

        Submission.Append("            <fta:deciduousIndicator>")
        If chkDecid.Checked = True Then
            Submission.Append("true")
        Else
            Submission.Append("false")
        End If
        Submission.Append("</fta:deciduousIndicator>" & vbCrLf)

        Submission.Append("            <fta:catastrophicIndicator>")
        If chkCat.Checked = True Then
            Submission.Append("true")
        Else
            Submission.Append("false")
        End If
        Submission.Append("</fta:catastrophicIndicator>" & vbCrLf)

        Submission.Append("            <fta:cruiseBasedIndicator>")
        If chkCruise.Checked = True Then
            Submission.Append("true")
        Else
            Submission.Append("false")
        End If
        Submission.Append("</fta:cruiseBasedIndicator>" & vbCrLf)

        Submission.Append("            <fta:crownGrantedIndicator>")
        If chkCrown.Checked = True Then
            Submission.Append("true")
        Else
            Submission.Append("false")
        End If
        Submission.Append("</fta:crownGrantedIndicator>" & vbCrLf)

        ' i counts the grid rows handled and also indexes polygons, so row i is paired with
        ' polygon i.
        Dim i As Integer = 0
        For Each gvr As DataGridViewRow In DataGridView1.Rows
            ' A grid row past the last polygon stops the loop, with a warning only if that row has
            ' a block ID.
            If i > polygons.Count - 1 Then
                'm if we exceed the number of polygons there is little point in 
                'm continuing around the loop. This check is needed as the grid
                'm view allows for adding addtional empty rows.
                If CStr(gvr.Cells(0).Value) IsNot Nothing Then
                    MsgBox("Warning, you have atttributes for cut blocks with no spatial.  They will be ignored in the generated submission.")
                End If
                Exit For
            End If

            Submission.Append("            <fta:cutblockMember>" & vbCrLf)
            Submission.Append("               <fta:CutBlockWithCP>" & vbCrLf)

            ' A missing block ID stops the whole generation rather than skipping the row.
            If gvr.Cells(0).Value Is Nothing Then
                MsgBox("Please enter a Cut Block ID for row " & i + 1)
                Exit Sub
            Else
                Submission.Append("                  <fta:cutBlockID>" & CStr(gvr.Cells(0).Value).Trim & "</fta:cutBlockID>" & vbCrLf)
            End If
            ' A block marked Amend is rejected when the permit purpose starts with N; the test
            ' compares only the first characters of both values.
            If gvr.Cells(1).Value Is Nothing Then
                MsgBox("Please enter an application purpose for the block for Block ID: " & CStr(gvr.Cells(0).Value))
                Exit Sub
            ElseIf cmbAppPurpose.Text.Length = 0 Then
                MsgBox("Please enter an application purpose for the Cutting Permit")
                Exit Sub
            ElseIf cmbAppPurpose.Text.Substring(0, 1) = "N" And CStr(gvr.Cells(1).Value).Substring(0, 1) = "A" Then
                MsgBox("You have a block with a purpose of amend with a CP application purpose of New for Cut Block ID: " & CStr(gvr.Cells(0).Value) & "  This is not valid")
                cmbAppPurpose.ForeColor = Color.Red
                Exit Sub
            Else
                Submission.Append("                  <fta:applicationPurpose>" & ((CStr(gvr.Cells(1).Value) & " ").Substring(0, 1)).Trim & "</fta:applicationPurpose>" & vbCrLf)
            End If
            Submission.Append("                  <fta:blockDescription>" & Security.SecurityElement.Escape(CStr(gvr.Cells(2).Value)) & "</fta:blockDescription>" & vbCrLf)

            ' An amendment reason is required only when the block purpose starts with A, but one
            ' is written whenever the cell holds a value.
            If CStr(gvr.Cells(1).Value).Substring(0, 1) = "A" And gvr.Cells(3).Value Is Nothing Then
                MsgBox("Please select a valid code for amendment reason for Cut Block ID: " & CStr(gvr.Cells(0).Value))
                Exit Sub
            End If
            ' As with the purpose, only the leading letter of the reason is sent, which matches
            ' the letter-to-text mapping used when a file is opened.
            If gvr.Cells(3).Value IsNot Nothing Then
                Submission.Append("                  <fta:amendmentReason>" & ((CStr(gvr.Cells(3).Value) & " ").Substring(0, 1)).Trim & "</fta:amendmentReason>" & vbCrLf)
            End If
            Submission.Append("                  <fta:plannedGrossArea>" & CStr(gvr.Cells(4).Value) & "</fta:plannedGrossArea>" & vbCrLf)
            Submission.Append("                  <fta:plannedNetArea>" & CStr(gvr.Cells(5).Value) & "</fta:plannedNetArea>" & vbCrLf)
            Submission.Append("                  <fta:cruiseVolume>" & CStr(gvr.Cells(6).Value) & "</fta:cruiseVolume>" & vbCrLf)
            Submission.Append("                  <fta:plannedHarvestDate>" & CStr(gvr.Cells(7).Value) & "</fta:plannedHarvestDate>" & vbCrLf)
            If gvr.Cells(8).Value IsNot Nothing Then
                Submission.Append("                  <fta:ownedByFile>" & CStr(gvr.Cells(8).Value).Trim & "</fta:ownedByFile>" & vbCrLf)
            End If
            If gvr.Cells(9).Value IsNot Nothing Then
                Submission.Append("                  <fta:ownedByCuttingPermit>" & CStr(gvr.Cells(9).Value).Trim & "</fta:ownedByCuttingPermit>" & vbCrLf)
            End If
            Submission.Append("                  <fta:extentOf>" & vbCrLf)

            ' The EPSG code is read from a fixed column of the projection text: the text is
            ' padded, then characters 35 to 44 are taken and trimmed. ExpandEPSG builds its
            ' strings with "EPSG:" starting at index 35, so "NAD83 BC Albers" plus padding yields
            ' "EPSG:42102". Text that does not follow that layout gives a wrong or empty code.
            Dim EPSG As String = (cmbProjection.Text & "                                                ").Substring(35, 10).Trim()
            If EPSG <> "" Then
                ' The block's point list, the code and the shared builder are passed on; the
                ' extentOf tags around this call are written whether or not GML is produced.
                MainMenu.GeneratePolygonGML(polygons(i), EPSG, Submission)
            Else
                MsgBox("Warning:  No EPSG code specified.  GML not generated for this block.")
            End If


            Submission.Append("                  </fta:extentOf>" & vbCrLf)
            Submission.Append("               </fta:CutBlockWithCP>" & vbCrLf)
            Submission.Append("            </fta:cutblockMember>" & vbCrLf)


            i = i + 1
        Next

        Submission.Append("         </fta:HarvestApplicationWithCP>" & vbCrLf)

        Submission.Append("      </fta:submissionItem>" & vbCrLf)
        Submission.Append("   </fta:FTASubmission>" & vbCrLf)
        Submission.Append("</esf:submissionContent>" & vbCrLf)
        Submission.Append("</esf:ESFSubmission>" & vbCrLf)

        ' The preview dialog gets the builder itself and is shown modally.
        SubmissionPreview.SubmissionText = Submission
        SubmissionPreview.ShowDialog()


    End Sub

    ''' <summary>
    ''' Handling this event stops the grid's default error dialog. The cell in error is set to New
    ''' instead.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

        ' this is a hack.  For southern coast there is an invalid value used for this field.
        ' it will likely come up with more subs in the future.  No need to throw an expection error, just declare cutblock as new
        MsgBox("This submission contained an invalid value for CutBlock Application Purpose.  It has been set to New")
        Me.DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "New"

    End Sub

    ''' <summary>
    ''' Selecting a row highlights the polygon with the same index and redraws the map.
    ''' </summary>
    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        SelectedPoly = e.RowIndex
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Asks for a submission file, reads its header and cut blocks into the form, rebuilds the grid
    ''' and polygon list, and fits the view to the new extents.
    ''' </summary>
    Private Sub btnOpenSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSub.Click

        Dim SubmissionFileName As String = ""
        Dim temp_minX As Double
        Dim temp_minY As Double
        Dim temp_maxX As Double
        Dim temp_maxY As Double

        Try
            With OpenFileDialog1
                .InitialDirectory = SubmissionDir ' check this is a valid default path...
                .Filter =
                  "Text files (*.xml)|*.xml|All files|*.*"
                If .ShowDialog = DialogResult.OK Then
                    SubmissionFileName = .FileName
                    ' The folder is everything up to and including the last backslash, so the next
                    ' dialog opens where this file was.
                    Dim lastSlash As Integer = SubmissionFileName.LastIndexOf("\")
                    SubmissionDir = SubmissionFileName.Substring(0, lastSlash + 1)
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' Local extents, passed by reference to formPolygon for every block, gather the bounding
        ' box of all blocks; the form's extents change only after the whole file is read.
        temp_minX = 999999999999.0
        temp_minY = 999999999999.0
        temp_maxX = -999999999999.0
        temp_maxY = -999999999999.0

        Dim xFile As System.Xml.Linq.XElement
        Dim strTemp As String
        Dim strTemp2 As String
        Dim xElemMetaData As System.Xml.Linq.XElement
        Dim xElemContent As System.Xml.Linq.XElement
        ' A file that does not load, or is not laid out as below, is reported and the blocks
        ' already loaded are kept.
        Try
            ' The root is expected to hold the metadata element first and the content element
            ' second, and each is picked by position.
            xFile = System.Xml.Linq.XElement.Load(SubmissionFileName)


            ' Each child is turned back into text and its prefixes are removed before parsing
            ' again, so the lookups below can use plain local names such as "emailAddress".
            strTemp = xFile.Nodes()(0).ToString
            strTemp2 = strTemp.Replace("esf:", "")
            'read the meta data from this file
            xElemMetaData = System.Xml.Linq.XElement.Parse(strTemp2)

            'and the submission content
            strTemp = xFile.Nodes()(1).ToString
            strTemp2 = strTemp.Replace("fta:", "")
            strTemp2 = strTemp2.Replace("gml:", "")

            xElemContent = System.Xml.Linq.XElement.Parse(strTemp2)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' The polygons are cleared only after both parts have parsed, so a file that fails to
        ' parse leaves the current blocks on screen.
        polygons.Clear()

        Dim strEMail As String
        Dim strPhone As String
        Dim strDistricCode As String
        Dim strClientCode As String
        Dim strClientLocationCode As String
        Dim strForestFileID As String
        Dim strFileType As String
        Dim strApplicationDescription As String
        Dim strDistrict As String
        Dim strApplicationPurpose As String
        Dim strCuttingPermitID As String
        Dim strLocation As String
        Dim strMarkingInstrumentCode As String
        Dim strMarkingMethodCode As String
        Dim strDeciduousIndicator As String
        Dim strCatastrophicIndicator As String
        Dim strCruiseBasedIndicator As String
        Dim strCrownGrantedIndicator As String

        ' The VB Value property on an element sequence gives the first match's text, or Nothing
        ' when there is no match, so a missing element becomes Nothing rather than an error.
        strEMail = xElemMetaData.Elements("emailAddress").Value
        strPhone = xElemMetaData.Elements("telephoneNumber").Value
        strDistricCode = xElemContent.Descendants("SubmissionMetadata").Elements("districtCode").Value
        strClientCode = xElemContent.Descendants("SubmissionMetadata").Elements("clientCode").Value
        strClientLocationCode = xElemContent.Descendants("SubmissionMetadata").Elements("clientLocationCode").Value

        strForestFileID = xElemContent.Descendants("HarvestApplicationWithCP").Elements("forestFileID").Value
        strFileType = xElemContent.Descendants("HarvestApplicationWithCP").Elements("fileType").Value
        strApplicationDescription = xElemContent.Descendants("HarvestApplicationWithCP").Elements("applicationDescription").Value
        strDistrict = xElemContent.Descendants("HarvestApplicationWithCP").Elements("district").Value
        strApplicationPurpose = xElemContent.Descendants("HarvestApplicationWithCP").Elements("applicationPurpose").Value
        strCuttingPermitID = xElemContent.Descendants("HarvestApplicationWithCP").Elements("cuttingPermitID").Value
        strLocation = xElemContent.Descendants("HarvestApplicationWithCP").Elements("location").Value
        strMarkingInstrumentCode = xElemContent.Descendants("HarvestApplicationWithCP").Elements("markingInstrumentCode").Value
        strMarkingMethodCode = xElemContent.Descendants("HarvestApplicationWithCP").Elements("markingMethodCode").Value
        strDeciduousIndicator = xElemContent.Descendants("HarvestApplicationWithCP").Elements("deciduousIndicator").Value
        strCatastrophicIndicator = xElemContent.Descendants("HarvestApplicationWithCP").Elements("catastrophicIndicator").Value
        strCruiseBasedIndicator = xElemContent.Descendants("HarvestApplicationWithCP").Elements("cruiseBasedIndicator").Value
        strCrownGrantedIndicator = xElemContent.Descendants("HarvestApplicationWithCP").Elements("crownGrantedIndicator").Value

        ' strip the "mailto:" prefix; a missing or shorter address gives an empty box
        txtEmail.Text = Mid(strEMail, 8)
        txtPhone.Text = strPhone
        cmbDistrict.Text = strDistricCode
        txtClient.Text = strClientCode
        txtClientLoc.Text = strClientLocationCode

        ' The leading character, written as W by btnGenerate, is dropped. "1234" is used when the
        ' element is absent.
        If strForestFileID Is Nothing Then
            txtForestFileID.Text = "1234"
        Else
            txtForestFileID.Text = strForestFileID.Substring(1, strForestFileID.Length - 1)
        End If

        ' The file type falls back to "A01" when the element is absent.
        If strFileType Is Nothing Then
            cmbFileType.Text = "A01"
        Else
            cmbFileType.Text = strFileType.Trim
        End If
        txtAppDesc.Text = strApplicationDescription
        cmbDistrict.Text = strDistrict
        cmbAppPurpose.Text = strApplicationPurpose
        txtCPID.Text = strCuttingPermitID
        txtLocation.Text = strLocation
        cmbMarkInst.Text = strMarkingInstrumentCode
        cmbMarkMethod.Text = strMarkingMethodCode

        ' Only the exact text "false" clears a box; "true", other text or a missing element all
        ' check it.
        If strDeciduousIndicator = "false" Then
            chkDecid.Checked = False
        Else
            chkDecid.Checked = True
        End If

        If strCatastrophicIndicator = "false" Then
            chkCat.Checked = False
        Else
            chkCat.Checked = True
        End If

        If strCruiseBasedIndicator = "false" Then
            chkCruise.Checked = False
        Else
            chkCruise.Checked = True
        End If

        If strCrownGrantedIndicator = "false" Then
            chkCrown.Checked = False
        Else
            chkCrown.Checked = True
        End If

        ' gridCount follows the row just added, so each block's cells go to its own row and its
        ' points to the matching entry in polygons.
        Dim gridCount As Integer = 0

        DataGridView1.Rows.Clear()

        Dim xCP As System.Xml.Linq.XElement
        Dim EpsgStr As String = ""

        ' Blocks are read in document order, which sets both the grid order and the polygon order.
        For Each xCP In xElemContent.Descendants("CutBlockWithCP")
            DataGridView1.Rows.Add()
            Dim CutBlockID As String
            Dim strAppPurpose As String
            Dim strAmendReason As String
            Dim strBlockDescription As String
            Dim strPlannedGrossArea As String
            Dim strPlannedNetArea As String
            Dim strPlannedHarvestDate As String
            Dim strCruiseVolume As String
            Dim strOwnedByFile As String
            Dim strOwnedByCuttingPermit As String

            CutBlockID = xCP.Elements("cutBlockID").Value
            strAppPurpose = xCP.Elements("applicationPurpose").Value

            strAmendReason = xCP.Elements("amendmentReason").Value
            strBlockDescription = xCP.Elements("blockDescription").Value
            strPlannedGrossArea = xCP.Elements("plannedGrossArea").Value
            strPlannedNetArea = xCP.Elements("plannedNetArea").Value
            strPlannedHarvestDate = xCP.Elements("plannedHarvestDate").Value
            strCruiseVolume = xCP.Elements("cruiseVolume").Value
            strOwnedByFile = xCP.Elements("ownedByFile").Value
            strOwnedByCuttingPermit = xCP.Elements("ownedByCuttingPermit").Value


            DataGridView1.Rows(gridCount).Cells(0).Value = CutBlockID
            ' Any purpose other than "N", including a missing one, is shown as Amend.
            If strAppPurpose = "N" Then
                DataGridView1.Rows(gridCount).Cells(1).Value = "New"
            Else
                DataGridView1.Rows(gridCount).Cells(1).Value = "Amend"
            End If
            DataGridView1.Rows(gridCount).Cells(2).Value = strBlockDescription

            ' Only E, F, S and A are mapped to display text; any other letter leaves the reason
            ' cell empty.
            If strAmendReason IsNot Nothing Then
                If strAmendReason = "E" Then
                    DataGridView1.Rows(gridCount).Cells(3).Value = "E - Engineering"
                ElseIf strAmendReason = "F" Then
                    DataGridView1.Rows(gridCount).Cells(3).Value = "F - Forest service initiated"
                ElseIf strAmendReason = "S" Then
                    DataGridView1.Rows(gridCount).Cells(3).Value = "S - Salvage"
                ElseIf strAmendReason = "A" Then
                    DataGridView1.Rows(gridCount).Cells(3).Value = "A - Access Additional Cut Blocks"
                End If
            End If

            DataGridView1.Rows(gridCount).Cells(4).Value = strPlannedGrossArea
            DataGridView1.Rows(gridCount).Cells(5).Value = strPlannedNetArea
            DataGridView1.Rows(gridCount).Cells(6).Value = strCruiseVolume
            DataGridView1.Rows(gridCount).Cells(7).Value = strPlannedHarvestDate
            DataGridView1.Rows(gridCount).Cells(8).Value = strOwnedByFile
            DataGridView1.Rows(gridCount).Cells(9).Value = strOwnedByCuttingPermit

            ' Each block gets a new list even if it has no coordinates, so the polygons list stays
            ' aligned with the grid rows.
            Dim pts As New List(Of PointD)
            formPolygon(xCP, pts, temp_minX, temp_minY, temp_maxX, temp_maxY, EpsgStr)
            polygons.Add(pts)

            gridCount = gridCount + 1
        Next

        ' EpsgStr holds the srsName of the last polygon read. If that attribute was missing it is
        ' Nothing and the Albers text is used; if no polygon was found it stays empty and
        ' ExpandEPSG also falls back to Albers.
        If EpsgStr IsNot Nothing Then
            cmbProjection.Text = ExpandEPSG(EpsgStr.ToString)

        Else
            cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
        End If

        ' The extents from the whole file are stored, then the view is centred on them and sized
        ' to fit, the same fit btnZoom uses.
        minX = temp_minX
        minY = temp_minY
        maxX = temp_maxX
        maxY = temp_maxY

        ' recalc to centre map.
        map_center.X = (minX + maxX) / 2
        map_center.Y = (minY + maxY) / 2

        map_width = maxX - minX
        map_height = maxY - minY

        PictureBox1.Refresh()

    End Sub

    ''' <summary>
    ''' Marks the address red unless it contains "@" and no space once the outer spaces are trimmed;
    ''' the check warns but does not keep focus in the box.
    ''' </summary>
    Private Sub txtEmail_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
        Dim iLoc As Integer

        iLoc = txtEmail.Text.IndexOf("@")

        ' An address such as "a b@c" fails on the space, and "abc" fails because it has no "@".
        If iLoc = -1 Or txtEmail.Text.Trim.IndexOf(" ") <> -1 Then
            MsgBox("Make sure it is a valid email")
            txtEmail.ForeColor = Color.Red

        Else
            txtEmail.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Flags the phone number unless the trimmed text parses as a Double and is exactly 10
    ''' characters long.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim bError As Boolean
        bError = False

        ' check if numeric and 10 digits
        Try
            ' Parsing is only used to find out whether the text is numeric; the value itself is
            ' thrown away.
            Dim phone As Double = Double.Parse(txtPhone.Text.Trim)
        Catch
            bError = True
        End Try


        If txtPhone.Text.Trim.Length <> 10 Or bError Then
            MsgBox("Make sure it is a valid Phone number.  Numeric and 10 digits")

            txtPhone.ForeColor = Color.Red

        Else
            txtPhone.ForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' The same parse-and-length check as the phone number, with 8 characters required.
    ''' </summary>
    Private Sub txtClient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClient.Leave
        Dim bError As Boolean
        bError = False

        'check if numeric and 8 digits
        Try
            Dim ClientNo As Double = Double.Parse(txtClient.Text.Trim)
        Catch
            bError = True
        End Try


        If txtClient.Text.Trim.Length <> 8 Or bError Then
            MsgBox("Make sure it is a valid client number.  Numeric and 8 digits")
            txtClient.ForeColor = Color.Red
        Else
            txtClient.ForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' The two checks are separate: text longer than two characters turns red, and blank text is
    ''' replaced with "00" and gets a red background.
    ''' </summary>
    Private Sub txtClientLoc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClientLoc.Leave
        If txtClientLoc.Text.Trim.Length > 2 Then
            MsgBox("Make sure it is a valid Location code.  <= 2 characters")
            txtClientLoc.ForeColor = Color.Red

        Else
            txtClientLoc.ForeColor = Color.Black

        End If
        ' After the default is filled in, a later blank entry triggers the same message and
        ' replacement again.
        If txtClientLoc.Text.Trim.Length = 0 Then
            MsgBox("You must specify a Client location.  Defaulted to 00")
            txtClientLoc.BackColor = Color.Red
            txtClientLoc.Text = "00"
        Else
            txtClientLoc.BackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' Accepts a trimmed entry of 4 or 5 characters that parses as a number; the W that the file
    ''' format needs is added only when generating.
    ''' </summary>
    Private Sub txtForestFileID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtForestFileID.Leave
        Dim bError As Boolean
        bError = False

        'check if numeric and 4 or 5 digits
        Try
            Dim ForestFileID As Double = Double.Parse(txtForestFileID.Text.Trim)
        Catch
            bError = True
        End Try

        ' Both lengths must be ruled out before the error is shown, so 4 and 5 both pass.
        If (txtForestFileID.Text.Trim.Length <> 4 And txtForestFileID.Text.Trim.Length <> 5) Or bError Then
            MsgBox("Make sure it is a valid Forest File ID.  Numeric and 4 or 5 digits")
            txtForestFileID.ForeColor = Color.Red
        Else
            txtForestFileID.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' The same empty test that btnGenerate uses before writing the cutting permit ID, done here
    ''' when the box loses focus.
    ''' </summary>
    Private Sub txtCPID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCPID.Leave
        If txtCPID.Text.Trim.Length = 0 Then
            MsgBox("You must specify a CP ID")
            txtCPID.BackColor = Color.Red
        Else
            txtCPID.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the open button whenever the projection text changes, including when a loaded
    ''' file sets it.
    ''' </summary>
    Private Sub cmbProjection_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjection.TextChanged
        btnOpenSub.Select()

    End Sub

    ''' <summary>
    ''' Gives the zoom button focus once the form first appears.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btnZoom.Select()

    End Sub

    ''' <summary>
    ''' Reads every Polygon's coordinate text under the given element into pts and widens the ByRef
    ''' extents. All rings of a block go into the same list in order, and Paint later separates them
    ''' at each ring's closing point.
    ''' </summary>
    Public Sub formPolygon(ByVal x As System.Xml.Linq.XElement, ByVal pts As List(Of PointD), ByRef temp_minX As Double, ByRef temp_minY As Double, ByRef temp_MaxX As Double, ByRef temp_MaxY As Double, ByRef EPSG As String)
        Dim xPoly As System.Xml.Linq.XElement
        ' EPSG is overwritten for each polygon, so the caller sees the srsName of the last one, or
        ' Nothing if that polygon has none.
        For Each xPoly In x.Descendants("Polygon")
            EPSG = xPoly.@srsName
            ' Every coordinates element, outer or inner ring, adds to the same point list.
            For Each xCoord In xPoly.Descendants("coordinates")
                Dim idx As Integer = 0
                Dim strCoords As String = xCoord.Value
                Dim blnNext As Boolean = True
                Dim strTmp As String
                Dim blnOrderOK As Boolean
                Dim ptPrevious As New CommonClasses.PointD
                Dim iLoc As Integer
                Dim iLocSpace As Integer

                ' Duplicates are checked only against the previous kept point, so a ring's closing
                ' point, which repeats the first point rather than the one before it, is kept.
                ptPrevious.X = 0
                ptPrevious.Y = 0

                'Get the first comma, any numbers before it are the X value
                iLoc = strCoords.IndexOf(",")
                ' Get the location of the second comma to compare against the space location.
                iLoc = strCoords.IndexOf(",", iLoc + 1)
                iLocSpace = strCoords.IndexOf(" ", strCoords.IndexOf(",") + 1)

                ' Tuples are read as "x,y,z" when the second comma comes before the first space
                ' after the first comma, and as "x,y" otherwise. For "  1,2,0 3,4,0" the second
                ' comma is at 5 and the space at 7, so the string is read as triplets. For "1,2 3,4"
                ' the second comma is at 5 and the space at 3, so it is read as pairs. A single pair
                ' has no second comma and is read as pairs; a single triplet has no space after it
                ' and is read as a triplet.
                If iLoc <> -1 And (iLocSpace > iLoc Or iLocSpace = -1) Then
                    blnOrderOK = True
                Else
                    blnOrderOK = False
                End If

                ' Each pass reads one tuple starting at idx. Tracing "1,2 3,4": the first pass
                ' reads x = 1 and y = 2 (up to the space at 3) and sets idx to 4; the second pass
                ' reads x = 3, finds no space, reads y = 4 up to the end and stops.
                While blnNext = True
                    Dim newPt As New CommonClasses.PointD

                    ' String.IndexOf throws if the start index is past the end of the string, so
                    ' the loop stops before that can happen.
                    If idx > strCoords.Length Then
                        Exit While
                    End If
                    ' Get the location of our next comma.
                    iLoc = strCoords.IndexOf(",", idx)
                    If iLoc = -1 Then
                        Exit While
                    End If

                    ' Get the x value up to the comma and skip past the comma.
                    strTmp = strCoords.Substring(idx, iLoc - idx)
                    idx = iLoc + 1

                    ' The invariant culture makes "." the decimal separator whatever the machine's
                    ' regional settings are.
                    newPt.X = Double.Parse(strTmp, Globalization.CultureInfo.InvariantCulture)

                    ' The X extent is widened before the duplicate check; a duplicate has the same
                    ' X as the point before it, so this does not change the result.
                    If temp_minX > newPt.X Then temp_minX = newPt.X
                    If temp_MaxX < newPt.X Then temp_MaxX = newPt.X

                    If blnOrderOK = True Then
                        ' Each tuple holds three values separated by commas.
                        ' The y value runs up to the next comma.
                        iLoc = strCoords.IndexOf(",", idx)
                        strTmp = strCoords.Substring(idx, iLoc - idx)
                        ' Increment the index to skip over the comma that follows the y value.
                        idx = iLoc + 1

                        newPt.Y = Double.Parse(strTmp, Globalization.CultureInfo.InvariantCulture)

                        ' The third value runs up to the next space.
                        iLoc = strCoords.IndexOf(" ", idx)
                        If iLoc = -1 Then
                            ' If the result is -1 we have reached the end of the string.
                            ' Move the pointer to the end so it is in a calculatable state and
                            ' and stop, we are done.
                            iLoc = strCoords.Length
                            blnNext = False
                        End If
                        ' The third value is taken only to move idx past it; it is not parsed or
                        ' stored.
                        strTmp = strCoords.Substring(idx, iLoc - idx)
                        idx = iLoc + 1
                    Else
                        ' This code block is invoked if x is followed by the y value.
                        iLoc = strCoords.IndexOf(" ", idx)
                        If iLoc = -1 Then
                            iLoc = strCoords.Length
                            blnNext = False
                        End If
                        strTmp = strCoords.Substring(idx, iLoc - idx)
                        idx = iLoc + 1

                        newPt.Y = Double.Parse(strTmp, Globalization.CultureInfo.InvariantCulture)
                    End If
                    ' Two tuples in a row with the same X and Y give a warning, and only the first
                    ' one is kept.
                    If newPt.X = ptPrevious.X And newPt.Y = ptPrevious.Y Then
                        MsgBox("Warning, duplicate point found and ignored")
                    Else
                        ptPrevious.X = newPt.X
                        ptPrevious.Y = newPt.Y

                        ' The Y extent is widened only for points that are kept.
                        If temp_minY > newPt.Y Then temp_minY = newPt.Y
                        If temp_MaxY < newPt.Y Then temp_MaxY = newPt.Y

                        pts.Add(newPt)
                    End If

                End While
            Next
        Next
    End Sub

    ''' <summary>
    ''' Turns an EPSG code into the text shown in the projection box. Each string puts "EPSG:" at
    ''' index 35, the column btnGenerate reads the code back from, so new entries must keep that
    ''' alignment.
    ''' </summary>
    Public Function ExpandEPSG(ByVal epsg As String) As String
        'm returns the display text for the given EPSG code
        'm the string makes it clear what projection is used.
        Select Case epsg
            Case "EPSG:4326"
                Return "WGS 84 (Geographics)               EPSG:4326"
            Case "EPSG:32607"
                Return "WGS 84 / UTM zone 7N               EPSG:32607"
            Case "EPSG:32608"
                Return "WGS 84 / UTM zone 8N               EPSG:32608"
            Case "EPSG:32609"
                Return "WGS 84 / UTM zone 9N               EPSG:32609"
            Case "EPSG:32610"
                Return "WGS 84 / UTM zone 10N              EPSG:32610"
            Case "EPSG:32611"
                Return "WGS 84 / UTM zone 11N              EPSG:32611"
            Case "EPSG:42102"
                Return "NAD83 BC Albers                    EPSG:42102"
            Case "EPSG:4269"
                Return "NAD83 (Geographics)                EPSG:4269"
            Case "EPSG:26907"
                Return "NAD83 / UTM zone 7N                EPSG:26907"
            Case "EPSG:26908"
                Return "NAD83 / UTM zone 8N                EPSG:26908"
            Case "EPSG:26909"
                Return "NAD83 / UTM zone 9N                EPSG:26909"
            Case "EPSG:26910"
                Return "NAD83 / UTM zone 10N               EPSG:26910"
            Case "EPSG:26911"
                Return "NAD83 / UTM zone 11N               EPSG:26911"
            ' An unknown, empty or unlisted code is shown as the Albers projection, the same text
            ' btnOpenSub uses when no srsName was found.
            Case Else
                Return "NAD83 BC Albers                    EPSG:42102"
        End Select
    End Function

End Class
