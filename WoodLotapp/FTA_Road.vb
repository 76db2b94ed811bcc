' Hosts a road tenure application form. It reads and writes submission XML in the esf and rrs
' namespaces, keeps each road section's centreline as a list of map points in features, and draws
' those lines in PictureBox1 with pan and zoom. Row n of DataGridView1 holds the attributes of
' features(n), and loading a file, the RoadMapEdit dialog, painting, row selection and generation
' all rely on that pairing. The view is a window in map units held as map_center, map_width and
' map_height. The mouse handlers change it and Paint turns it into pixels. Header fields are
' restored from My.Settings on load and saved there on close.
Imports System.Text

Public Class FTA_Road
    ''' <summary>
    ''' Extent of the loaded points in map units. btnOpenSub_Click copies its computed bounds in,
    ''' and btnZoom_Click passes them to RoadMapEdit and refits the view to them.
    ''' </summary>
    Public minX As Double = 9999999999
    Public minY As Double = 9999999999
    Public maxX As Double = -9999999999
    Public maxY As Double = -9999999999
    ''' <summary>
    ''' Visible window in map units, given as a centre point plus full width and height, so the left
    ''' edge is map_center.x - map_width / 2. Zooming halves or doubles both sizes together.
    ''' </summary>
    Public map_center As CommonClasses.PointD
    Public map_width As Double
    Public map_height As Double
    ''' <summary>
    ''' One inner list per road section, holding its centreline points in order. A section's index
    ''' is the grid row that holds its attributes and the value SelectedLine is compared against.
    ''' </summary>
    Public features As List(Of List(Of CommonClasses.PointD))
    ''' <summary>
    ''' dragging is set between MouseDown and MouseUp. mouse_moved tells MouseUp whether the press
    ''' was a click, which recenters and zooms, or a drag, which pans.
    ''' </summary>
    Public dragging As Boolean
    Public mouse_moved As Boolean
    Public mouse_down As New CommonClasses.PointD
    Public mouse_up As New CommonClasses.PointD
    Public SpatialChanged As Boolean
    Public Submission As StringBuilder
    ''' <summary>
    ''' Index of the grid row whose section is drawn with the wide turquoise pen; RowEnter sets it.
    ''' </summary>
    Dim SelectedLine As Integer = 0
    ''' <summary>
    ''' Folders remembered across runs through My.Settings. SubmissionDir ends with a backslash once
    ''' btnOpenSub_Click has set it.
    ''' </summary>
    Public SubmissionDir As String
    Public ShapeDir As String

#Region " Painting the image "
    ''' <summary>
    ''' Records the press position as the start of a possible drag, and clears mouse_moved so a
    ''' press with no motion counts as a click.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Start dragging.
        dragging = True
        mouse_moved = False
        mouse_down.x = e.X
        mouse_down.y = e.Y
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        ' Scroll.
        If dragging Then
            ' Scroll.
            mouse_moved = True
            ' Pixel motion since the last event. mouse_down is moved to the current point, so each
            ' move applies only the new increment.
            Dim dx As Double = e.X - mouse_down.x
            Dim dy As Double = e.Y - mouse_down.y
            mouse_down.x = e.X
            mouse_down.y = e.Y
            ' Pixels become map units by the share of the picture they span. Dragging 20 px right
            ' in a 200 px wide box showing 100 units moves the centre 10 units left, so the map
            ' follows the cursor. Y is added because screen y grows downward while map y grows
            ' upward.
            map_center.x -= dx / PictureBox1.Width * map_width
            map_center.y += dy / PictureBox1.Height * map_height

            ' Redraw.
            PictureBox1.Refresh()
        Else
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' Recenter and zoom if the mouse didn't move.
        mouse_up.x = e.X
        mouse_up.y = e.Y
        ' A click makes the clicked pixel the new centre. With centre x 500, width 100 and a 200
        ' px box, a click at x 50 gives 50/200*100 + 450 = 475. Y is flipped against the box
        ' height first.
        If Not mouse_moved Then
            ' Recenter.
            map_center.x = e.X / PictureBox1.Width * map_width +
                (map_center.x - map_width / 2)
            map_center.y = (PictureBox1.Height - e.Y) / PictureBox1.Height * map_height _
                + (map_center.y - map_height / 2)

            ' The left button zooms in and any other button zooms out, both about the new centre.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Zoom in.
                map_width /= 2
                map_height /= 2
            Else
                ' Zoom out.
                map_width *= 2
                map_height *= 2
            End If

            ' Redraw.
            PictureBox1.Refresh()
        Else
            ' A drag applies only the movement since the last MouseMove, because mouse_down
            ' already holds that last position.
            If dragging Then
                ' Scroll.
                Dim dx As Double = mouse_up.x - mouse_down.x
                Dim dy As Double = mouse_up.y - mouse_down.y
                map_center.x -= dx / PictureBox1.Width * map_width
                map_center.y += dy / PictureBox1.Height * map_height

                ' Redraw.
                PictureBox1.Refresh()
            Else

            End If
        End If
        ' Cleared last, so later moves with no button held do nothing.
        dragging = False
    End Sub

    ''' <summary>
    ''' Draws every section as a polyline in view coordinates; nothing is drawn until features
    ''' exists.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        If features Is Nothing Then Exit Sub
        Dim feature_num As Integer
        Dim point_num As Integer
        ' Pens are made on each paint and disposed at the end. The section at SelectedLine gets
        ' the 6 px turquoise pen and every other section the 3 px black one.
        Dim road_section_pen As Pen = New Pen(Color.Turquoise, 6)
        Dim selected_pen As Pen = New Pen(Color.Black, 3)

        ' Window edges in map units, derived from the centre and the size.
        Dim xmin As Double = map_center.x - map_width / 2
        Dim ymin As Double = map_center.y - map_height / 2
        Dim xmax As Double = map_center.x + map_width / 2
        Dim ymax As Double = map_center.y + map_height / 2

        For feature_num = 0 To features.Count - 1
            Dim road_section As List(Of CommonClasses.PointD) = features.Item(feature_num)
            Dim linepoints As New List(Of CommonClasses.PointD)
            For point_num = 0 To road_section.Count - 1
                Dim road_section_point As New CommonClasses.PointD
                ' Map to pixel. With xmin 450, ymin 175, a 100 by 50 unit window and a 200 by 100
                ' px box, point (475, 200) lands at (25 / 0.5, 100 - 25 / 0.5) = (50, 50). Y is
                ' subtracted from the height so that north is up.
                road_section_point.X = (road_section(point_num).X - xmin) /
                    ((xmax - xmin) / PictureBox1.Width)
                road_section_point.Y = PictureBox1.Height - (road_section(point_num).Y - ymin) /
                    ((ymax - ymin) / PictureBox1.Height)
                linepoints.Add(road_section_point)
            Next
            With e.Graphics
                ' Convert the PointFs into an array.
                Dim point_array(road_section.Count - 1) As PointF
                For point_num = 0 To linepoints.Count - 1
                    point_array(point_num) = linepoints(point_num).ptF
                Next


                'Draw the lines. DrawLines needs two points, so a shorter section is not drawn.
                If point_array.Length > 1 Then
                    If SelectedLine = feature_num Then
                        .DrawLines(road_section_pen, point_array)
                    Else
                        .DrawLines(selected_pen, point_array)
                    End If
                End If
            End With
        Next
        road_section_pen.Dispose()
        selected_pen.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Hands the current extent and view to RoadMapEdit and shows it modally. SpatialChanged is
    ''' cleared first, so a True value afterward can only have been set while the dialog was open.
    ''' </summary>
    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom.Click
        SpatialChanged = False
        RoadMapEdit.map_minX = minX
        RoadMapEdit.map_minY = minY
        RoadMapEdit.map_maxX = maxX
        RoadMapEdit.map_maxY = maxY
        RoadMapEdit.map_center = map_center
        RoadMapEdit.map_width = map_width
        RoadMapEdit.map_height = map_height
        RoadMapEdit.ShowDialog()
        If SpatialChanged Then
            ' Refits the view to the stored extent, centred on the midpoints with width and height
            ' equal to the spans.
            map_center.x = (maxX + minX) / 2
            map_center.y = (maxY + minY) / 2
            map_width = maxX - minX
            map_height = maxY - minY
        End If
        ' New linework gets the grid rebuilt with one empty row per feature, so row n pairs with
        ' features(n). Otherwise the attributes typed before the dialog stay.
        If SpatialChanged Then
            DataGridView1.Rows.Clear()
            For Each polygon In features
                DataGridView1.Rows.Add()
            Next
        End If
        PictureBox1.Refresh()
    End Sub


    ''' <summary>
    ''' Saves the header fields and folders into My.Settings so the next load restores them. A
    ''' failure is reported and the form still closes.
    ''' </summary>
    Private Sub FTA_Road_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            My.Settings.Projection = cmbProjection.Text
            My.Settings.DefaultShapeDir = ShapeDir
            My.Settings.DefaultSubmissionDirectory = SubmissionDir
            My.Settings.EmailAddress = txtEmail.Text
            My.Settings.PhoneNumber = txtPhone.Text
            My.Settings.DiscrictCode = cmbDistrict.Text
            My.Settings.ClientCode = txtClient.Text
            My.Settings.ClientLocationCode = txtClientLoc.Text
            My.Settings.RoadForestFileID = txtForestFileID.Text
            My.Settings.AppRoadDescription = txtAppDesc.Text
            My.Settings.AppRoadPurpose = cmbAppPurpose.Text
            My.Settings.Location = txtLocation.Text
        Catch ex As Exception
            MsgBox("Error saving preferences: " + Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Creates map_center and features before any paint or handler can use them, then restores the
    ''' saved values.
    ''' </summary>
    Private Sub FTA_Road_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        map_center = New CommonClasses.PointD()
        ' Fallback folders that stay in place if reading the settings throws before they are
        ' assigned.
        ShapeDir = "C:\"
        SubmissionDir = "C:\"
        features = New List(Of List(Of CommonClasses.PointD))
        Try
            cmbProjection.Text = My.Settings.Projection
            ShapeDir = My.Settings.DefaultShapeDir
            SubmissionDir = My.Settings.DefaultSubmissionDirectory
            txtEmail.Text = My.Settings.EmailAddress
            txtPhone.Text = My.Settings.PhoneNumber
            cmbDistrict.Text = My.Settings.DiscrictCode
            txtClient.Text = My.Settings.ClientCode
            txtClientLoc.Text = My.Settings.ClientLocationCode
            txtForestFileID.Text = My.Settings.RoadForestFileID
            txtAppDesc.Text = My.Settings.AppRoadDescription
            cmbAppPurpose.Text = My.Settings.AppRoadPurpose
            txtLocation.Text = My.Settings.Location
            ' Application purpose is set to a single space after the restore. btnGenerate_Click
            ' treats that trimmed-empty value as not filled in until a purpose is chosen.
            cmbAppPurpose.Text = " "
        Catch ex As Exception
            MsgBox("Error loading preferences:" + Err.Description)
        End Try
        ' The view starts centred at 0,0 with a very large window, and the bounds start at
        ' opposite extremes until a file is opened.
        minX = 999999999
        minY = 999999999
        maxX = -999999999
        maxY = -999999999
        map_center.x = 0
        map_center.y = 0
        map_width = 999999999
        map_height = 999999999
    End Sub

    ''' <summary>
    ''' Builds the submission XML text in Submission and opens it in SubmissionPreview. If a
    ''' required header check fails, a message is shown and generation stops before the preview,
    ''' leaving Submission partly built.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        'Builds the submission, checks for completeness.
        Submission = New StringBuilder()
        ' Root element declaring the namespace prefixes and schema locations used by the element
        ' names below.
        Submission.Append("<?xml version=""1.0"" encoding=""UTF-8""?>")
        Submission.Append("<esf:ESFSubmission xmlns:esf=""http://www.for.gov.bc.ca/schema/esf"" ")
        Submission.Append("xmlns:gml=""http://www.opengis.net/gml"" ")
        Submission.Append("xmlns:xlink=""http://www.w3.org/1999/xlink"" ")
        Submission.Append("xmlns:mof=""http://www.for.gov.bc.ca/schema/base"" ")
        Submission.Append("xmlns:rrs=""http://www.for.gov.bc.ca/schema/rrs"" ")
        Submission.Append("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" ")
        Submission.Append("xsi:schemaLocation=""http://www.for.gov.bc.ca/schema/esf ")
        Submission.Append("http://www.for.gov.bc.ca/schema/esf/1/xsd/MOF/esf-submission.xsd ")
        Submission.Append("http://www.for.gov.bc.ca/schema/rrs ")
        Submission.Append("http://www.for.gov.bc.ca/schema/rrs/1/xsd/MOF/mof-rrs.xsd"">" & vbCrLf)
        Submission.Append("<esf:submissionMetadata>" & vbCrLf)
        ' Free-text values go through SecurityElement.Escape so that characters such as & and <
        ' become entities.
        Submission.Append("   <esf:emailAddress>" & Security.SecurityElement.Escape(txtEmail.Text) & "</esf:emailAddress>" & vbCrLf)
        Submission.Append("   <esf:telephoneNumber>" & txtPhone.Text & "</esf:telephoneNumber>" & vbCrLf)
        Submission.Append("</esf:submissionMetadata>" & vbCrLf)
        Submission.Append("<esf:submissionContent>" & vbCrLf)
        Submission.Append("   <rrs:RRSSubmission>" & vbCrLf)
        Submission.Append("      <gml:boundedBy>" & vbCrLf)
        Submission.Append("         <gml:null>inapplicable</gml:null>" & vbCrLf)
        Submission.Append("      </gml:boundedBy>" & vbCrLf)
        Submission.Append("      <rrs:submissionMetadataProperty>" & vbCrLf)
        Submission.Append("         <rrs:SubmissionMetadata>" & vbCrLf)
        ' District text needs at least three characters because the code is taken from its first
        ' three.
        If cmbDistrict.Text.Length < 3 Then
            MsgBox("Please enter a valid district code")
        Else
            'Strip off the district name, just use code
            Submission.Append("            <rrs:districtCode>" & (cmbDistrict.Text & "   ").Substring(0, 3).Trim & "</rrs:districtCode>" & vbCrLf)
            Submission.Append("            <rrs:clientCode>" & txtClient.Text.Trim & "</rrs:clientCode>" & vbCrLf)
            ' A blank client location is replaced by 00 in the text box itself, so the value is
            ' written here and saved on close.
            If txtClientLoc.Text.Trim.Length = 0 Then
                txtClientLoc.Text = "00"
                MsgBox("Client Location must not be blank.  Set to 00 for now")
            End If
            Submission.Append("            <rrs:clientLocationCode>" & txtClientLoc.Text & "</rrs:clientLocationCode>" & vbCrLf)
            Submission.Append("         </rrs:SubmissionMetadata>" & vbCrLf)
            Submission.Append("      </rrs:submissionMetadataProperty>" & vbCrLf)
            Submission.Append("      <rrs:submissionItem>" & vbCrLf)
            Submission.Append("         <rrs:RoadTenureApplication>" & vbCrLf)
            Submission.Append("            <gml:boundedBy><gml:null>inapplicable</gml:null></gml:boundedBy>" & vbCrLf)
            Submission.Append("            <rrs:forestFileID>" & txtForestFileID.Text & "</rrs:forestFileID>" & vbCrLf)
            ' File type, management unit type and associated submission are fixed values, and the
            ' management unit ID is written empty.
            Submission.Append("            <rrs:fileType>" & "B01" & "</rrs:fileType>" & vbCrLf)
            Submission.Append("            <rrs:applicationDescription>" & Security.SecurityElement.Escape(txtAppDesc.Text) & "</rrs:applicationDescription>" & vbCrLf)
            Submission.Append("            <rrs:location>" & Security.SecurityElement.Escape(txtLocation.Text) & "</rrs:location>" & vbCrLf)
            If cmbDistrict.Text.Length < 3 Then
                MsgBox("Please enter a valid district code")
            Else
                'Strip off the district name, just use code
                Submission.Append("            <rrs:district>" & (cmbDistrict.Text & "   ").Substring(0, 3).Trim & "</rrs:district>" & vbCrLf)
                Submission.Append("            <rrs:managementUnitType>" & "F" & "</rrs:managementUnitType>" & vbCrLf)
                Submission.Append("            <rrs:managementUnitID></rrs:managementUnitID>" & vbCrLf)
                Submission.Append("            <rrs:associatedSubmission>" & "None" & "</rrs:associatedSubmission>" & vbCrLf)

                ' A purpose made only of spaces, as left by FTA_Road_Load, stops generation here.
                If cmbAppPurpose.Text.Trim.Length = 0 Then
                    MsgBox("Application purpose must be filled in")
                Else
                    'Strip off the description, just use the code
                    Submission.Append("            <rrs:applicationPurpose>" & (cmbAppPurpose.Text & " ").Substring(0, 1).Trim & "</rrs:applicationPurpose>" & vbCrLf)
                    Submission.Append("            <rrs:amendmentNumber>" & txtAmendNumber.Text & "</rrs:amendmentNumber>" & vbCrLf)
                    ' num walks grid rows and features together. Cells are 0 road name, 1 section
                    ' ID, 2 purpose, 3 amendment type, 4 start station, 5 end station and 6
                    ' adjudication comment, the same layout btnOpenSub_Click fills.
                    Dim num As Integer = 0
                    For Each line As DataGridViewRow In DataGridView1.Rows
                        ' A row past the last feature ends the loop; a road name in that row only
                        ' triggers a warning.
                        If num > features.Count - 1 Then 'No feature here
                            Dim str As String
                            str = line.Cells(0).Value
                            If str IsNot Nothing Then
                                MsgBox("Warning, you have atttributes for road sections with no spatial.  They will be ignored in the generated submission.")
                            End If
                            Exit For
                        End If
                        ' A row with no section ID ends the loop, so that row and every later row
                        ' are left out of the output.
                        If line.Cells(1).Value Is Nothing Then
                            MsgBox("Warning, you have no section attributes.  They will be ignored in the generated submission.")
                            Exit For
                        End If
                        Submission.Append("             <rrs:roadSectionMember>" & vbCrLf)
                        Submission.Append("                 <rrs:RoadSection>" & vbCrLf)
                        Submission.Append("                     <rrs:roadSectionID>" & Security.SecurityElement.Escape(CType(line.Cells(1).Value, String).Trim) & "</rrs:roadSectionID>" & vbCrLf)
                        Submission.Append("                     <rrs:roadName>" & Security.SecurityElement.Escape(CType(line.Cells(0).Value, String).Trim) & "</rrs:roadName>" & vbCrLf)
                        Submission.Append("                     <rrs:associatedTenurePermit>" & "None" & "</rrs:associatedTenurePermit>" & vbCrLf)
                        Submission.Append("                     <rrs:applicationPurpose>" & (CType(line.Cells(2).Value, String) & " ").Substring(0, 1).Trim & "</rrs:applicationPurpose>" & vbCrLf)
                        Submission.Append(vbCrLf & "                     <rrs:adjudicationComment>" & Security.SecurityElement.Escape(CType(line.Cells(6).Value, String)) & "</rrs:adjudicationComment>" & vbCrLf & vbCrLf)
                        ' Amendment stations and type are written only for sections whose purpose
                        ' begins with A.
                        If (CType(line.Cells(2).Value, String) & " ").Substring(0, 1).Trim = "A" Then
                            Submission.Append("                     <rrs:amendmentStartStation>" & Security.SecurityElement.Escape(CType(line.Cells(4).Value, String)) & "</rrs:amendmentStartStation>" & vbCrLf)
                            Submission.Append("                     <rrs:amendmentEndStation>" & Security.SecurityElement.Escape(CType(line.Cells(5).Value, String)) & "</rrs:amendmentEndStation>" & vbCrLf)
                            Submission.Append("                     <rrs:amendmentType>" & Security.SecurityElement.Escape(CType(line.Cells(3).Value, String)) & "</rrs:amendmentType>" & vbCrLf)
                        End If
                        Submission.Append("                     <rrs:centreLineOf>" & vbCrLf)
                        ' The EPSG code is read from fixed columns 35 to 44 of the projection
                        ' text. Padding with 46 spaces keeps Substring in range, so text shorter
                        ' than 35 characters yields an empty code and a warning.
                        Dim EPSG As String = (cmbProjection.Text & "                                              ").Substring(35, 10).Trim
                        If EPSG = "" Then MsgBox("Warning.  No EPSG code specified.")
                        Submission.Append("                         <gml:LineString  srsName=""" & _
                                          EPSG & """>" & vbCrLf)
                        If features.Count < 1 Then
                            MsgBox("This submission has no linework.  XML will be generated but it will not be a valid ESF submission")
                        Else
                            ' The section's points come from the feature with the same index as
                            ' this grid row.
                            Dim sec_feature As List(Of CommonClasses.PointD) = features(num)
                            Submission.Append("                             <gml:coordinates>" & vbCrLf)
                            Dim x As Integer
                            For x = 0 To sec_feature.Count - 1
                                ' Points are written as "x,y" separated by spaces, which is the
                                ' layout btnOpenSub_Click splits on commas and spaces. The numbers
                                ' take a decimal point whatever the culture, as GML needs.
                                Submission.Append(" " & sec_feature(x).X.ToString(Globalization.CultureInfo.InvariantCulture) & "," & sec_feature(x).Y.ToString(Globalization.CultureInfo.InvariantCulture) & " ")
                            Next
                            Submission.Append("                             </gml:coordinates> " & vbCrLf)
                            Submission.Append("                         </gml:LineString>" & vbCrLf)
                            Submission.Append("                     </rrs:centreLineOf>" & vbCrLf)
                        End If
                        Submission.Append("                 </rrs:RoadSection>" & vbCrLf)
                        Submission.Append("             </rrs:roadSectionMember>" & vbCrLf)
                        num += 1
                    Next
                    Submission.Append("         </rrs:RoadTenureApplication>" & vbCrLf)
                    Submission.Append("      </rrs:submissionItem>" & vbCrLf)
                    Submission.Append("   </rrs:RRSSubmission>" & vbCrLf)
                    Submission.Append("</esf:submissionContent>" & vbCrLf)
                    Submission.Append("</esf:ESFSubmission>" & vbCrLf)
                    ' The finished text is handed to the preview form, which is shown modally.
                    SubmissionPreview.SubmissionText = Submission
                    SubmissionPreview.ShowDialog()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lets the user pick a submission file and parses it. The file's road sections then replace
    ''' features and the grid rows, and the view is refitted to their extent.
    ''' </summary>
    Private Sub btnOpenSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSub.Click
        Dim strFilename As String = ""
        Try
            With OpenFileDialog1
                .InitialDirectory = SubmissionDir
                .Filter = "Text files (*.xml)|*.xml|All files|*.*"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    strFilename = .FileName
                    Dim slashpos As Integer
                    ' Remembers the folder part with its trailing backslash, so d:\x\a.xml gives
                    ' d:\x\.
                    slashpos = strFilename.LastIndexOf("\")
                    SubmissionDir = strFilename.Substring(0, slashpos + 1)
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            ' If the dialog throws, strFilename stays empty, and the load below fails and is
            ' reported.
            MessageBox.Show(ex.Message)
        End Try

        'Load the submission into the ESFSubmission Object
        Dim ESFsubmission As XElement
        Dim strParsing As String
        Dim RRSsubmission As XElement

        ' A file that does not load, or is not metadata followed by content, is reported and the
        ' current linework and grid are kept.
        Try
            Dim xdoc As XElement = XElement.Load(strFilename)

            'Setup the namespace stuff.  For parsing, I will just ditch the namespaces completely
            strParsing = xdoc.Nodes.ElementAtOrDefault(0).ToString
            strParsing = strParsing.Replace("esf:", "")
            ESFsubmission = XElement.Parse(strParsing)


            strParsing = xdoc.Nodes.ElementAtOrDefault(1).ToString
            strParsing = strParsing.Replace("rrs:", "")
            strParsing = strParsing.Replace("gml:", "")
            strParsing = strParsing.Replace("mof:", "")
            RRSsubmission = XElement.Parse(strParsing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        features.Clear()
        DataGridView1.Rows.Clear()

        ' An element missing from the file gives Nothing here, which leaves the matching control
        ' empty.
        Dim strEmail As String = ESFsubmission.<emailAddress>.Value
        Dim strPhone As String = ESFsubmission.<telephoneNumber>.Value
        ' The descendant axis finds these elements at any depth under the content element.
        Dim strClientcode As String = RRSsubmission...<SubmissionMetadata>.<clientCode>.Value
        Dim strClientlocationcode As String = RRSsubmission...<SubmissionMetadata>.<clientLocationCode>.Value
        Dim strForestFileID As String = RRSsubmission...<RoadTenureApplication>.<forestFileID>.Value
        Dim strAppDesc As String = RRSsubmission...<RoadTenureApplication>.<applicationDescription>.Value
        Dim strDistrict As String = RRSsubmission...<RoadTenureApplication>.<district>.Value
        Dim strApplicationPurpose As String = RRSsubmission...<RoadTenureApplication>.<applicationPurpose>.Value
        Dim strLocation As String = RRSsubmission...<RoadTenureApplication>.<location>.Value
        Dim strMUType As String = RRSsubmission...<RoadTenureApplication>.<managementUnitType>.Value
        Dim strMUID As String = RRSsubmission...<RoadTenureApplication>.<managementUnitID>.Value
        Dim strLicAmend As String = RRSsubmission...<RoadTenureApplication>.<amendmentNumber>.Value

        txtEmail.Text = strEmail
        txtPhone.Text = strPhone
        cmbDistrict.Text = strDistrict
        txtClient.Text = strClientcode
        txtClientLoc.Text = strClientlocationcode

        'Road tenure application stuff
        cmbMUType.Text = strMUType
        cmbMUID.Text = strMUID
        txtAmendNumber.Text = strLicAmend

        ' A missing forest file ID is filled with 1234; otherwise the whole string is copied.
        If strForestFileID Is Nothing Then
            txtForestFileID.Text = "1234"
        Else
            txtForestFileID.Text = strForestFileID.Substring(0, strForestFileID.Length)
        End If
        txtAppDesc.Text = strAppDesc
        txtLocation.Text = strLocation
        cmbAppPurpose.Text = strApplicationPurpose

        'Start the spatial stuff
        Dim numSections As Integer = 0
        ' Locals with the same names as the extent fields collect the bounds over every point of
        ' every section. They are copied to the fields after the loop.
        Dim minX As Double = 999999999999
        Dim minY As Double = 999999999999
        Dim maxX As Double = -999999999999
        Dim maxY As Double = -999999999999

        ' One grid row and one feature are added per RoadSection, in file order, which keeps row n
        ' paired with features(n).
        For Each rrssection In RRSsubmission...<RoadSection>
            Dim section_points As New List(Of CommonClasses.PointD)
            Dim strRoadName As String = rrssection.<roadName>.Value
            Dim strSectionID As String = rrssection.<roadSectionID>.Value
            Dim strSecAppPurpose As String = rrssection.<applicationPurpose>.Value
            Dim strAdjudicationComment As String = rrssection.<adjudicationComment>.Value
            Dim strAmendmentStartStation As String = rrssection.<amendmentStartStation>.Value
            Dim strAmendmentEndStation As String = rrssection.<amendmentEndStation>.Value
            Dim strAmendmentType As String = rrssection.<amendmentType>.Value

            ' All coordinates elements of a section are appended to the same point list.
            For Each coords In rrssection...<coordinates>
                Dim num_commas As Integer = 0
                Dim coord_text As String
                coord_text = coords.Value
                Dim BoolXY As Boolean = True
                Dim strX As String
                Dim BoolContinue As Boolean = True
                Dim pos1, pos2 As Integer
                pos1 = coord_text.IndexOf(",")
                pos2 = coord_text.IndexOf(",", pos1 + 1)
                Dim pos3 As Integer = coord_text.IndexOf(" ", pos1 + 1)
                Dim BoolXYZ As Boolean
                ' The 2D/3D layout is decided once per coordinates element, from its first point.
                ' If a second comma comes before the first space after the first comma, each point
                ' is read as x,y,z. For example, " 1,2,3 4,5,6" and "1,2,3" are 3D, "1,2 3,4" and
                ' "1,2 " are 2D.
                If pos2 <> -1 And (pos3 > pos2 Or pos3 = -1) Then BoolXYZ = True Else BoolXYZ = False
                ' Each pass reads one point: x up to the next comma, then y up to the next space
                ' in 2D or the next comma in 3D. Tracing "1,2 3,4": x = 1, position 2; y = 2,
                ' position 4; x = 3, position 6. No space remains, so y runs to the end, reads 4,
                ' and the loop stops.
                While BoolContinue
                    Dim line_point As New CommonClasses.PointD
                    If num_commas > coord_text.Length Then
                        Exit While
                    End If
                    pos1 = coord_text.IndexOf(",", num_commas)
                    ' When no comma is left there is no further point, which also ends the loop
                    ' after any trailing spaces.
                    If pos1 = -1 Then Exit While
                    strX = coord_text.Substring(num_commas, pos1 - num_commas)
                    num_commas = pos1 + 1
                    ' Double.Parse with the invariant culture reads a decimal point. It also skips
                    ' leading white space, such as the line breaks and indentation the generator
                    ' writes around the points.
                    line_point.X = Double.Parse(strX, Globalization.CultureInfo.InvariantCulture)
                    If minX > line_point.X Then minX = line_point.X
                    If maxX < line_point.X Then maxX = line_point.X
                    ' In 3D the third value is read past but not kept; only x and y are stored.
                    If BoolXYZ Then
                        pos1 = coord_text.IndexOf(",", num_commas)
                        strX = coord_text.Substring(num_commas, pos1 - num_commas)
                        num_commas = pos1 + 1
                        line_point.Y = Double.Parse(strX, Globalization.CultureInfo.InvariantCulture)
                        pos1 = coord_text.IndexOf(" ", num_commas)
                        ' The last point has no trailing space, so its value runs to the end of
                        ' the text and this is the final pass.
                        If pos1 = -1 Then
                            pos1 = coord_text.Length()
                            BoolContinue = False
                        End If
                        strX = coord_text.Substring(num_commas, pos1 - num_commas)
                        num_commas = pos1 + 1
                    Else
                        pos1 = coord_text.IndexOf(" ", num_commas)
                        If pos1 = -1 Then
                            pos1 = coord_text.Length()
                            BoolContinue = False
                        End If
                        strX = coord_text.Substring(num_commas, pos1 - num_commas)
                        num_commas = pos1 + 1
                        line_point.Y = Double.Parse(strX, Globalization.CultureInfo.InvariantCulture)
                    End If
                    If minY > line_point.Y Then minY = line_point.Y
                    If maxY < line_point.Y Then maxY = line_point.Y
                    section_points.Add(line_point)
                End While
            Next
            ' The grid was cleared above, so the row just added has index numSections.
            DataGridView1.Rows.Add()
            DataGridView1.Rows(numSections).Cells(0).Value = strRoadName
            DataGridView1.Rows(numSections).Cells(1).Value = strSectionID
            If strSecAppPurpose IsNot Nothing Then
                ' Purpose codes are turned back into combo item text with the code first, which
                ' btnGenerate_Click reduces again to its first character. Any other code leaves
                ' the cell empty.
                Select Case strSecAppPurpose
                    Case "A"
                        DataGridView1.Rows(numSections).Cells(2).Value = "A    Amend"
                    Case "N"
                        DataGridView1.Rows(numSections).Cells(2).Value = "N    New"
                    Case "R"
                        DataGridView1.Rows(numSections).Cells(2).Value = "R     Retire"
                    Case " "
                        DataGridView1.Rows(numSections).Cells(2).Value = "        Blank"

                End Select
            End If
            If strAmendmentType IsNot Nothing Then
                DataGridView1.Rows(numSections).Cells(3).Value = strAmendmentType
            End If
            DataGridView1.Rows(numSections).Cells(4).Value = strAmendmentStartStation
            DataGridView1.Rows(numSections).Cells(5).Value = strAmendmentEndStation
            DataGridView1.Rows(numSections).Cells(6).Value = strAdjudicationComment

            numSections += 1
            features.Add(section_points)
        Next
        ' Me. is needed to reach the fields, because the locals of the same names hide them.
        Me.minX = minX
        Me.minY = minY
        Me.maxX = maxX
        Me.maxY = maxY
        ' Set the picture extends.
        map_center.x = (minX + maxX) / 2
        map_center.y = (minY + maxY) / 2
        map_width = maxX - minX
        map_height = maxY - minY

        ' Display the result.
        PictureBox1.Refresh()
    End Sub

    Private Function LineIntersect(ByVal Line1 As TDLine, ByVal Line2 As TDLine) As Boolean
        Dim Line1Slope As Double
        Dim Line2Slope As Double
        Dim Line1Intercept As Double
        Dim Line2Intercept As Double
        Dim X_int As Double
        Dim Y_int As Double
        If Line1.X2 - Line1.X <> 0 Then
            Line1Slope = (Line1.Y2 - Line1.Y) / (Line1.X2 - Line1.X)
        Else
            'Line is vertical
            If Line2.X2 - Line2.X = 0 Then
                'error parallel
                Return False 'return a point not on the line
            Else
                Line2Slope = (Line2.Y2 - Line2.Y) / (Line2.X2 - Line2.X)
                Line2Intercept = (Line2Slope * Line2.X - Line2.Y) * -1
                X_int = Line1.X
                Y_int = Line2Slope * Line1.X - (Line2Slope * Line2.X - Line2.Y)
                If Y_int > Line2.Y Then
                    Return False
                Else
                    Return True
                End If
            End If
        End If
        If (Line2.X2 - Line2.X) <> 0 Then
            Line2Slope = (Line2.Y2 - Line2.Y) / (Line2.X2 - Line2.X)
        Else
            Return False
        End If
        Line1Intercept = -(Line1Slope * Line1.X - Line1.Y)
        Line2Intercept = -(Line2Slope * Line2.X - Line2.Y)
        If Line1Slope = Line2Slope And Line1Intercept <> Line2Intercept Then
            'parallel
            Return False
        Else
            If Math.Round(Line1Slope, 2) = Math.Round(Line2Slope, 2) And Line1Intercept = Line2Intercept Then
                'error collinear
                Return True
            Else
                'find the intercept
                If Line1Slope = 0 Then
                    Y_int = Line1.Y
                    X_int = (Line2Intercept - Line1.Y) / Line2Slope
                    If Y_int >= Line2.Y And Y_int <= Line2.Y2 And X_int >= Line2.X And X_int <= Line2.X2 Then
                        Return True
                    Else
                        Return False
                    End If

                ElseIf Line2Slope = 0 Then
                    Y_int = Line2.Y
                    X_int = (Line2Intercept - Line2.Y) / Line1Slope
                    If Y_int >= Line2.Y And Y_int <= Line2.Y2 And X_int >= Line2.X And X_int <= Line2.X2 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Y_int = (Line1Intercept * (Line2Slope / Line1Slope) - Line2Intercept) / (Line2Slope / Line1Slope - 1)
                    X_int = (Y_int - Line1Intercept) / Line1Slope
                    If Y_int >= Line2.Y And Y_int <= Line2.Y2 And X_int >= Line2.X And X_int <= Line2.X2 Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' The text needs an @ and, after trimming, no space. A failure shows a message and turns the
    ''' text red until a later leave passes.
    ''' </summary>
    Private Sub txtEmail_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
        Dim pos As Integer
        pos = txtEmail.Text.IndexOf("@")
        If pos = -1 Or Not txtEmail.Text.Trim.IndexOf(" ") = -1 Then
            MsgBox("Make sure it is a valid email")
            txtEmail.ForeColor = Color.Red
            Exit Sub
        End If
        txtEmail.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' The phone number must parse as a number and be exactly 10 characters after trimming, such as
    ''' 1234567890. Spaces, dashes or brackets make it fail.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim temp As Double
        Dim bError As Boolean = False
        Try
            temp = Double.Parse(txtPhone.Text.Trim)
        Catch
            bError = True
        End Try

        If txtPhone.Text.Trim.Length <> 10 Or bError Then
            MsgBox("Make sure it is a valid Phone number.  Numeric and 10 digits with no spaces, -, or ()")
            txtPhone.ForeColor = Color.Red
            Exit Sub
        End If
        txtPhone.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' The client code must parse as a number and be exactly 8 characters after trimming.
    ''' </summary>
    Private Sub txtClient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClient.Leave
        Dim temp As Double
        Dim bError As Boolean = False
        Try
            temp = Double.Parse(txtClient.Text.Trim)
        Catch
            bError = True
        End Try

        If txtClient.Text.Trim.Length <> 8 Or bError Then
            MsgBox("Make sure it is a valid client number.  Numeric and 8 digits")
            txtClient.ForeColor = Color.Red
            Exit Sub
        End If
        txtClient.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' More than two characters only turns the text red. An empty value is replaced by 00 and turns
    ''' the background red, which stays until a later leave finds a non-empty value.
    ''' </summary>
    Private Sub txtClientLoc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClientLoc.Leave
        If txtClientLoc.Text.Trim.Length > 2 Then
            MsgBox("Make sure it is a valid Location code.  <= 2 characters")
            txtClientLoc.ForeColor = Color.Red
        Else
            txtClientLoc.ForeColor = Color.Black
        End If
        If txtClientLoc.Text.Trim.Length = 0 Then
            MsgBox("You must specify a Client location.  Defaulted to 00")
            txtClientLoc.BackColor = Color.Red
            txtClientLoc.Text = "00"
        Else
            txtClientLoc.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the open button whenever the projection text changes.
    ''' </summary>
    Private Sub cmbProjection_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjection.TextChanged
        btnOpenSub.Select()
    End Sub

    ''' <summary>
    ''' Focus starts on the zoom button when the form first appears.
    ''' </summary>
    Private Sub FTA_Road_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btnZoom.Select()
    End Sub

    ''' <summary>
    ''' Entering a row repaints so that the feature with the same index is drawn with the highlight
    ''' pen.
    ''' </summary>
    Private Sub DataGridView1_RowEnter_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        SelectedLine = e.RowIndex
        PictureBox1.Refresh()
    End Sub

    Private Sub txtRoadName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
