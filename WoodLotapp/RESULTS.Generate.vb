' Builds a results submission as XML text from the form's controls and from the opening, standards
' unit and forest cover data held in memory, then shows it in a preview dialog. The text goes into
' one shared StringBuilder in a fixed order: metadata, opening key, an optional opening
' definition, one block per standards unit, the end of the definition, one item per forest cover
' polygon, and the closing tags. Polygon geometry comes from MainMenu.GeneratePolygonGML, using an
' EPSG code cut from the projection combo. Nearly every field is wrapped in its own Try, so a
' failing field shows a message naming it through Fieldcontext and raises SubmissionErr, and the
' remaining fields are still written. The document is produced and previewed even when errors were
' found, with one closing warning.
Imports System.Text

Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

    ' ----------------------------------------------------
    ' Click generate button
    ' -----------------------------------------------------
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click


        Dim I, J, K As Integer
        ' SubmissionErr is raised by every Catch and by a few blocking checks. It never stops
        ' generation; it only triggers the summary warning shown just before the preview.
        Dim SubmissionErr As Boolean

        SubmissionErr = False
        ' Fieldcontext is set just before each risky step so the shared Catch message can name the
        ' field that failed. Where one Try covers several fields, the message names the last label
        ' set before the exception.
        Dim Fieldcontext As String = " "


        ' Assigning a new builder on every click discards the text of any earlier run. The same
        ' builder is later passed to GeneratePolygonGML for each polygon and finally to the
        ' preview form.
        Submission = New StringBuilder
        ' The declaration is appended without vbCrLf, so the root element's start tag follows it
        ' on the same line of the output.
        Submission.Append("<?xml version=""1.0"" encoding=""UTF-8""?>")
        ' The esf, gml and rst prefixes used by every element below are bound on this root start
        ' tag, so it must stay the first element written. Its end tag is the last append of the
        ' method.
        Submission.Append("<esf:ESFSubmission xmlns:esf=""http://www.for.gov.bc.ca/schema/esf"" " & _
                    "xmlns:gml=""http://www.opengis.net/gml"" " & _
                    "xmlns:mof=""http://www.for.gov.bc.ca/schema/base"" " & _
                    "xmlns:rst=""http://www.for.gov.bc.ca/schema/results"" " & _
                    "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" " & _
                    "xsi:schemaLocation=""http://www.for.gov.bc.ca/schema/esf http://www.for.gov.bc.ca/schema/esf/1/xsd/MOF/esf-submission.xsd http://www.for.gov.bc.ca/schema/results http://www.for.gov.bc.ca/schema/results/4/xsd/MOF/mof-results.xsd"">" & vbCrLf)
        Submission.Append("<esf:submissionMetadata>" & vbCrLf)
        ' The email is trimmed and prefixed with mailto:. The same email and phone values are
        ' written again inside rst:SubmissionMetadata further down, so both places change together
        ' when these controls change.
        Submission.Append("   <esf:emailAddress>mailto:" & txtEmail.Text.Trim & "</esf:emailAddress>" & vbCrLf)
        Submission.Append("   <esf:telephoneNumber>" & txtPhone.Text.Trim & "</esf:telephoneNumber>" & vbCrLf)
        Submission.Append("</esf:submissionMetadata>" & vbCrLf)
        Submission.Append("<esf:submissionContent>" & vbCrLf)
        Submission.Append("   <rst:ResultsSubmission>" & vbCrLf)
        ' boundedBy carries a gml:null of inapplicable instead of an envelope. The same pattern is
        ' repeated for the Opening element below.
        Submission.Append("      <gml:boundedBy>" & vbCrLf)
        Submission.Append("         <gml:null>inapplicable</gml:null>" & vbCrLf)
        Submission.Append("      </gml:boundedBy>" & vbCrLf)
        Submission.Append("      <rst:submissionMetadataProperty>" & vbCrLf)
        Submission.Append("         <rst:SubmissionMetadata>" & vbCrLf)

        ' Only the first three characters of the district combo are sent. A shorter entry gets a
        ' warning, and three spaces are appended to the combo text itself so Substring(0, 3)
        ' cannot throw. For example, AB becomes 'AB   ' and 'AB ' is written. Because the padding
        ' stays in the control, a second click no longer warns.
        If cmbDistrict.Text.Length < 3 Then
            MsgBox("A valid district code is required for final submission")
            cmbDistrict.Text = cmbDistrict.Text & "   "
        End If
        Submission.Append("            <rst:districtCode>" & cmbDistrict.Text.Substring(0, 3) & "</rst:districtCode>" & vbCrLf)
        Submission.Append("            <rst:clientCode>" & txtClient.Text.Trim & "</rst:clientCode>" & vbCrLf)

        ' A blank client location is replaced by 00 in the textbox itself before it is written, so
        ' the element is never empty and the value stays on the form afterwards. The location is
        ' written untrimmed, unlike its neighbours.
        If txtClientLoc.Text.Trim.Length = 0 Then
            txtClientLoc.Text = "00"
            MsgBox("Client Location must not be blank.  Set to 00 for now")
        End If
        Submission.Append("            <rst:clientLocationCode>" & txtClientLoc.Text & "</rst:clientLocationCode>" & vbCrLf)

        ' SecurityElement.Escape turns &, <, >, double quotes and single quotes into XML entities,
        ' so a contact such as A & B comes out as A &amp; B and the element stays well-formed.
        Submission.Append("            <rst:licenseeContact>" & Security.SecurityElement.Escape(txtClientContact.Text) & "</rst:licenseeContact>" & vbCrLf)
        Submission.Append("            <rst:telephoneNumber>" & txtPhone.Text.Trim & "</rst:telephoneNumber>" & vbCrLf)
        Submission.Append("            <rst:emailAddress>mailto:" & txtEmail.Text.Trim & "</rst:emailAddress>" & vbCrLf)
        ' The batch reference date is written exactly as typed, apart from trimming. Nothing here
        ' checks its format.
        Submission.Append("            <rst:batchReferenceDate>" & txtSubDate.Text.Trim & "</rst:batchReferenceDate>" & vbCrLf)
        ' The validation flag defaults to false. It becomes true only when the character at
        ' zero-based index 29 of the selected validate option is an uppercase T, so every option
        ' text in that combo must be at least 30 characters long.
        Dim validateIndicator As String = "false"
        If cmbValidate.Text.Substring(29, 1) = "T" Then validateIndicator = "true"
        ' ---- added dec 7/2011
        Submission.Append("            <rst:validationIndicator>" & validateIndicator & "</rst:validationIndicator>" & vbCrLf)
        Submission.Append("         </rst:SubmissionMetadata>" & vbCrLf)
        Submission.Append("      </rst:submissionMetadataProperty>" & vbCrLf)
        ' The submission item holds exactly one Opening. Everything up to the closing tags at the
        ' end of the method is nested inside it.
        Submission.Append("      <rst:submissionItem>" & vbCrLf)
        Submission.Append("         <rst:Opening>" & vbCrLf)

        Submission.Append("            <gml:boundedBy>" & vbCrLf)
        Submission.Append("               <gml:null>inapplicable</gml:null>" & vbCrLf)
        Submission.Append("            </gml:boundedBy>" & vbCrLf)

        ' The opening is identified in one of two ways. When the tenure-key option is checked, it
        ' uses licence, cutting permit and cutblock; otherwise it uses the opening ID. Only one of
        ' the two forms is ever written. The XML comment banners only label sections of the output
        ' and carry no data.
        If rdoTenureKey.Checked Then
            '   *** STARTING OPENING TENURE KEY 
            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            Submission.Append("<!-- *********************Tenure Openning KEY ******************* -->" & vbCrLf)
            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            Submission.Append("            <rst:tenureKey>" & vbCrLf)
            Submission.Append("               <rst:licenceNumber>" & txtLicenseNo.Text.Trim & "</rst:licenceNumber>" & vbCrLf)
            Submission.Append("               <rst:cuttingPermitID>" & txtCuttingPermit.Text.Trim & "</rst:cuttingPermitID>" & vbCrLf)
            Submission.Append("               <rst:cutblock>" & txtCutBlockID.Text.Trim & "</rst:cutblock>" & vbCrLf)
            Submission.Append("            </rst:tenureKey>" & vbCrLf)
            ' A blank cutting permit or cutblock marks the submission as invalid. The key elements
            ' are already in the builder by then, so the output keeps the blank values. The
            ' licence number is not part of this check.
            If txtCuttingPermit.Text.Trim.Length = 0 Or txtCutBlockID.Text.Trim.Length = 0 Then
                MsgBox("Warning! Error in the Opening key fields.  Blanks are not allowed!")
                SubmissionErr = True
            End If
        Else
            ' *** STARTING OPENING ID KEY
            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            Submission.Append("<!-- *********************OPENING ID KEY********************** -->" & vbCrLf)
            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            ' In the opening ID branch the ID is written as typed, after trimming, and is not
            ' checked for blanks.
            Submission.Append("            <rst:openingID>" & txtOpeningID.Text.Trim & "</rst:openingID>" & vbCrLf)
        End If
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- *********************End of KEY********************** -->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)

        ' OpenDefStarted records that definedBy and OpeningDefinition were opened here. The block
        ' after the standards-unit loop uses it to close them. Because those end tags come after
        ' the units, each standardsProperty ends up inside OpeningDefinition.
        Dim OpenDefStarted As Boolean
        OpenDefStarted = False
        ' Without opening attributes, no OpeningDefinition is written and the standards units sit
        ' directly under Opening. In that case a new opening, with an action code starting with I,
        ' only gets a warning, and SubmissionErr is left unchanged.
        If Not OpeningAttribute Is Nothing Then

            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            Submission.Append("<!-- *****************Start of Opening Information****************-->" & vbCrLf)
            Submission.Append("<!-- *************************************************************-->" & vbCrLf)
            ' ----- added code in may 2019 to check if there are polygons
            OpenDefStarted = True
            Submission.Append("            <rst:definedBy>" & vbCrLf)
            Submission.Append("               <rst:OpeningDefinition>" & vbCrLf)
            Dim CheckGen As Boolean
            ' CheckGen is true only when Openpoly exists and holds at least one polygon. Only the
            ' first polygon, Item(0), becomes the opening extent; any further polygons in Openpoly
            ' are not written.
            CheckGen = True
            If Not Openpoly Is Nothing Then
                If Openpoly.Count = 0 Then
                    CheckGen = False
                End If
            Else
                CheckGen = False
            End If
            If CheckGen = True Then ' check to see if there is a polygon
                Submission.Append("                  <rst:extentOf>" & vbCrLf)
                ' The EPSG code is read from a fixed column of the projection text. Padding with
                ' 47 spaces guarantees at least 47 characters, so Substring(35, 10) never throws.
                ' A text of 35 characters or fewer yields only padding, which trims to empty, so
                ' no geometry is written. For a longer text, zero-based characters 35 to 44 are
                ' taken and trimmed.
                Dim EpsgCode As String = (cmbProjection.Text + "                                               ").Substring(35, 10).Trim
                If EpsgCode <> "" Then
                    ' GeneratePolygonGML is given the polygon, the EPSG code and the shared
                    ' builder, between the extentOf start and end tags appended here. A blank code
                    ' leaves the extent empty after a warning.
                    MainMenu.GeneratePolygonGML(Openpoly.Item(0), EpsgCode, Submission)
                Else
                    MsgBox("Warning:  No EPSG code specified.  GML will not be generated for Opening")
                End If
                Submission.Append("                  </rst:extentOf>" & vbCrLf)
            Else
                ' With no usable polygon the extent is left out. A new opening, recognised by an
                ' action code whose first letter is I, is then flagged as an error. The length
                ' test stops Substring(0, 1) from throwing on an empty action code.
                If cmbActionCode.Text.Length > 0 Then
                    If cmbActionCode.Text.Substring(0, 1) = "I" Then
                        MsgBox("Warning!  You have no spatial for a new Opening.  This will be rejected")
                        SubmissionErr = True
                    End If
                End If
            End If
            ' -------- Start Opening Description tab
            Try
                ' Each opening field below has its own Try, so a failure only reports that field
                ' and later fields are still written. A field is emitted when it holds a value, or
                ' when the action code starts with I. VB's Or evaluates both operands, so an empty
                ' action code makes Substring(0, 1) throw. The field is then reported as an error
                ' even when it has a value.
                Fieldcontext = "Opening Tab at field: Previous Stand Type"
                If OpeningAttribute.PreviousStandType.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' The stand type is cut to its first three characters after padding, so short
                    ' values do not throw. For example, 'ABC rest' gives ABC, and X gives 'X  ',
                    ' which trims to X. A value of Nothing makes Trim throw, and the Catch reports
                    ' the field.
                    Submission.Append("                  <rst:previousStandType>" & (OpeningAttribute.PreviousStandType + "   ").Substring(0, 3).Trim & "</rst:previousStandType>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Species 1"
                If OpeningAttribute.PreviousSpecies1.Trim <> "" Then
                    ' Unlike most neighbouring fields, species codes are written only when
                    ' non-blank, even for a new opening. Each code is cut to three characters like
                    ' the stand type.
                    Submission.Append("                  <rst:previousSpecies1Code>" & (OpeningAttribute.PreviousSpecies1 + "   ").Substring(0, 3).Trim & "</rst:previousSpecies1Code>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Species 2"
                If OpeningAttribute.PreviousSpecies2.Trim <> "" Then
                    Submission.Append("                  <rst:previousSpecies2Code>" & (OpeningAttribute.PreviousSpecies2 + "   ").Substring(0, 3).Trim & "</rst:previousSpecies2Code>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Age Class"
                If OpeningAttribute.PreviousAgeClass.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' Age, height and stock class are cut to one character, padded with a single
                    ' space. An empty value therefore gives an empty element rather than an
                    ' exception.
                    Submission.Append("                  <rst:previousAgeClassCode>" & (OpeningAttribute.PreviousAgeClass + " ").Substring(0, 1).Trim & "</rst:previousAgeClassCode>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Height Class"
                If OpeningAttribute.PreviousHeightClass.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    Submission.Append("                  <rst:previousHeightClassCode>" & (OpeningAttribute.PreviousHeightClass + " ").Substring(0, 1).Trim & "</rst:previousHeightClassCode>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Stock Class"
                If OpeningAttribute.PreviousStockClass.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    Submission.Append("                  <rst:previousStockClassCode>" & (OpeningAttribute.PreviousStockClass + " ").Substring(0, 1).Trim & "</rst:previousStockClassCode>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Site Index"
                ' This test pads the action code before Substring, so an empty action code does
                ' not throw here. The site index is written whole after trimming, with no length
                ' cut.
                If OpeningAttribute.PreviousSiteIndex.Trim <> "" Or (cmbActionCode.Text + " ").Substring(0, 1) = "I" Then
                    Submission.Append("                  <rst:previousSiteIndex>" & OpeningAttribute.PreviousSiteIndex.Trim & "</rst:previousSiteIndex>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Previous Site Source"
                If OpeningAttribute.PreviousSiteSource.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' The site index source keeps a single character, like the class codes above.
                    Submission.Append("                  <rst:previousSiteIndexSource>" & (OpeningAttribute.PreviousSiteSource + " ").Substring(0, 1).Trim & "</rst:previousSiteIndexSource>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: New opening fields (gross area or maximum Permitted Access"
                ' A missing gross area on a new opening only shows a message. It does not set
                ' SubmissionErr, and the next test still writes an empty openingGrossArea element
                ' for that opening.
                If OpeningAttribute.GrossArea.Trim = "" And cmbActionCode.Text.Substring(0, 1) = "I" Then MsgBox("You must specify Gross Area for a new opening")
                If OpeningAttribute.GrossArea.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    Submission.Append("                  <rst:openingGrossArea>" & OpeningAttribute.GrossArea.Trim & "</rst:openingGrossArea>" & vbCrLf)
                End If
                ' Exactly one maximum permanent access element results from these two tests. When
                ' a value is given it is written trimmed; when the field is blank, the literal 0
                ' is written. For example, ' 7 ' writes 7 and a blank writes 0.
                If OpeningAttribute.MaxPermAccess.Trim <> "" Then
                    Submission.Append("                  <rst:maximumAllowablePermanentAccessPercentage>" & OpeningAttribute.MaxPermAccess.Trim & "</rst:maximumAllowablePermanentAccessPercentage>" & vbCrLf)
                End If
                ' ----- Special case.  Need to write a blank with maximum permanent access = 0 if it is closing out an opening and frst element is NULL
                ' A new opening with it blank gets the same single 0.
                If OpeningAttribute.MaxPermAccess.Trim = "" Then Submission.Append("                  <rst:maximumAllowablePermanentAccessPercentage>0</rst:maximumAllowablePermanentAccessPercentage>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Site Plan Exempt"
                If OpeningAttribute.SitePlanExempt.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' The site plan exemption keeps only its first character, padded so an empty
                    ' value gives an empty element.
                    Submission.Append("                  <rst:sitePlanExemption>" & (OpeningAttribute.SitePlanExempt + " ").Substring(0, 1).Trim & "</rst:sitePlanExemption>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Opening Catagory Code"
                If OpeningAttribute.OpeningCatCode.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    Fieldcontext = "Opening Tab at field: OpeningCatCode"
                    ' Category codes are cut to six characters after padding with six spaces, the
                    ' widest cut in this block. Fieldcontext is renamed inside the branch, so a
                    ' failure while appending reports OpeningCatCode, while a failure in the test
                    ' reports the longer label.
                    Submission.Append("                  <rst:openingCategoryCode>" & (OpeningAttribute.OpeningCatCode + "      ").Substring(0, 6).Trim & "</rst:openingCategoryCode>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Opening Location Name"
                If OpeningAttribute.OpeningLocationName.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' The location name is free text, so it goes through SecurityElement.Escape
                    ' like the licensee contact, after trimming.
                    Submission.Append("                  <rst:openingLocationName>" & Security.SecurityElement.Escape(OpeningAttribute.OpeningLocationName.Trim) & "</rst:openingLocationName>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Licensee ID"
                If OpeningAttribute.LicenseeID.Trim <> "" Or cmbActionCode.Text.Substring(0, 1) = "I" Then
                    ' The licensee ID is written whole after trimming, when present or for a new
                    ' opening.
                    Submission.Append("                  <rst:licenseeID>" & OpeningAttribute.LicenseeID.Trim & "</rst:licenseeID>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Opening Tab at field: Action Code"
                Submission.Append("                  <rst:actionCode>" & (cmbActionCode.Text + " ").Substring(0, 1).Trim & "</rst:actionCode>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            ' For a new opening keyed by tenure, the licence, cutting permit and cutblock are
            ' repeated inside a Tenure element with primeLicenceIndicator set to true. The test
            ' uses And, which evaluates both sides, so an empty action code throws here and is
            ' reported as a tenure error.
            Fieldcontext = "Starting Tenure information"
            Try
                If rdoTenureKey.Checked And cmbActionCode.Text.Substring(0, 1) = "I" Then
                    Submission.Append("                  <rst:tenureProperty>" & vbCrLf)
                    Submission.Append("                     <rst:Tenure>" & vbCrLf)
                    Submission.Append("                        <rst:tenureKey>" & vbCrLf)
                    Submission.Append("                           <rst:licenceNumber>" & txtLicenseNo.Text.Trim & "</rst:licenceNumber>" & vbCrLf)
                    Submission.Append("                           <rst:cuttingPermitID>" & txtCuttingPermit.Text.Trim & "</rst:cuttingPermitID>" & vbCrLf)
                    Submission.Append("                           <rst:cutblock>" & txtCutBlockID.Text.Trim & "</rst:cutblock>" & vbCrLf)
                    Submission.Append("                        </rst:tenureKey>" & vbCrLf)
                    Submission.Append("                        <rst:primeLicenceIndicator>true</rst:primeLicenceIndicator>" & vbCrLf)
                    Submission.Append("                     </rst:Tenure>" & vbCrLf)
                    Submission.Append("                  </rst:tenureProperty>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try
        Else
            ' *****************NO OPENING ATTRIBUTES SO WE SHOULD BE CLOSING IT OUT.    IS ACTION CODE IS D ?
            If (cmbActionCode.Text & " ").Substring(0, 1) = "I" Then MsgBox("Warning!!! you are doing a new opening but have no opening attributes.")
        End If
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- ****************End of Opening Information*******************-->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)

        ' ********************* Standards Unit information
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- *****************Start of Standards Unit Information*********-->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)

        ' One standardsProperty is written per standards unit, for indices 0 to SUcount - 1.
        ' SUpoly and SUlist are read at the same index, so both must hold at least SUcount items.
        ' A count of zero writes no units, and the opening definition is still closed after the
        ' loop.
        For I = 0 To SUcount - 1
            ' ----------- write out standards information
            Try
                Fieldcontext = "SU Tab at tag: Standards Property"
                ' Even the fixed tags sit in Try blocks, so every step of a unit reports through
                ' the same message and error flag.
                Submission.Append("                  <rst:standardsProperty>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try
            Try
                Fieldcontext = "SU Tab at tag: Standards"
                Submission.Append("                     <rst:Standards>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try
            Try
                Fieldcontext = "SU Tab at tag: extentOf"
                Submission.Append("                        <rst:extentOf>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Polygon Data"
                ' The EPSG code is recomputed for each unit from the same column of the projection
                ' combo. A blank code warns once per unit and leaves that unit's extent empty.
                Dim EpsgCode As String = (cmbProjection.Text + "                                               ").Substring(35, 10).Trim
                If EpsgCode <> "" Then
                    MainMenu.GeneratePolygonGML(SUpoly.Item(I), EpsgCode, Submission)
                Else
                    MsgBox("Warning:  No EPSG code specified.  GML for SU will not be generated.")
                End If
                Submission.Append("                        </rst:extentOf>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "SU ID"
                ' The standards unit ID is written as stored, without trimming. The BGC fields
                ' that follow are all trimmed and written even when blank.
                Submission.Append("                        <rst:standardsUnitID>" & SUlist(I).StdUnitID & "</rst:standardsUnitID>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Net Area"
                Submission.Append("                        <rst:netArea>" & SUlist(I).NetArea.Trim & "</rst:netArea>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try
            Try
                Fieldcontext = "bgc Zone"
                Submission.Append("                        <rst:bgcZone>" & SUlist(I).BGCZone.Trim & "</rst:bgcZone>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try
            Try
                Fieldcontext = "bgc Sub Zone"
                Submission.Append("                        <rst:bgcSubzone>" & SUlist(I).BGCSubZone.Trim & "</rst:bgcSubzone>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "bgc Variant"
                Submission.Append("                        <rst:bgcVariant>" & SUlist(I).BGCVariant.Trim & "</rst:bgcVariant>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "bgc Phase"
                Submission.Append("                        <rst:bgcPhase>" & SUlist(I).BGCPhase.Trim & "</rst:bgcPhase>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "bgc Site Series"
                Submission.Append("                        <rst:bgcSiteSeries>" & SUlist(I).BGCSiteSeries.Trim & "</rst:bgcSiteSeries>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "bgc Site Type"
                Submission.Append("                        <rst:bgcSiteType>" & SUlist(I).BGCSiteType.Trim & "</rst:bgcSiteType>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "bgc Seral"
                ' bgcSeral is always written as an empty element, whatever the unit holds.
                Submission.Append("                        <rst:bgcSeral></rst:bgcSeral>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            ' ---------- Not Required for MP 60
            Try
                Fieldcontext = "Max Allowabe soil dist %"
                ' Soil disturbance is left out when it is blank or exactly 0 after trimming. The
                ' check trims the value, but the element receives the raw field.
                If Not (SUlist(I).MaxSoilDisturbance.Trim = "" Or SUlist(I).MaxSoilDisturbance.Trim = "0") Then
                    Submission.Append("                        <rst:maximumAllowableSoilDisturbancePercentage>" & SUlist(I).MaxSoilDisturbance & "</rst:maximumAllowableSoilDisturbancePercentage>" & vbCrLf)
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try


            Try
                Fieldcontext = "standards Regiem ID"
                ' The regime ID is the only unit field checked for Nothing first. A missing or
                ' blank ID leaves the element out instead of raising an error.
                If SUlist(I).StdRegimeID IsNot Nothing Then
                    If SUlist(I).StdRegimeID.Trim.Length > 0 Then
                        Submission.Append("                        <rst:standardsRegimeID>" & SUlist(I).StdRegimeID.Trim & "</rst:standardsRegimeID>" & vbCrLf)
                    End If
                End If
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

            Try
                Fieldcontext = "Closing Standards tags"
                Submission.Append("                     </rst:Standards>" & vbCrLf)
                Submission.Append("                  </rst:standardsProperty>" & vbCrLf)
            Catch
                MsgBox("you have an error in field:" & Fieldcontext)
                SubmissionErr = True
            End Try

        Next

        ' These end tags match the definedBy and OpeningDefinition opened with the opening
        ' attributes. They are skipped when those attributes were absent.
        If OpenDefStarted = True Then
            Submission.Append("               </rst:OpeningDefinition>" & vbCrLf)
            Submission.Append("            </rst:definedBy>" & vbCrLf)
        End If
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- ****************End of Standards Unit Information ***********-->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)

        ' ********************** Start of Forest cover Polygon  Information *****************
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- *******************Start of Forest Cover Informaiton ********-->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        ' Forest cover is written only when FCpoly exists and FCcount is positive. Each polygon
        ' becomes an openingItem holding a ForestCoverPolygon. FCpoly and FClist are read at the
        ' same index I.
        If Not FCpoly Is Nothing Then
            If FCcount > 0 Then
                For I = 0 To FCcount - 1
                    '  *** Forest Cover Tab
                    Try
                        ' The openingItem and ForestCoverPolygon start tags share the geometry
                        ' Try. Their end tags are appended unconditionally at the end of each
                        ' pass.
                        Submission.Append("            <rst:openingItem>" & vbCrLf)
                        Submission.Append("               <rst:ForestCoverPolygon>" & vbCrLf)
                        Fieldcontext = "Forest Cover Polygon data"
                        Submission.Append("                  <rst:extentOf>" & vbCrLf)
                        Dim EpsgCode As String = (cmbProjection.Text + "                                               ").Substring(35, 10).Trim
                        If EpsgCode <> "" Then
                            MainMenu.GeneratePolygonGML(FCpoly.Item(I), EpsgCode, Submission)
                        Else
                            MsgBox("Warning:  No EPSG code specified.  GML for Forest cover polygon not generated.")
                        End If
                        Submission.Append("                  </rst:extentOf>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Standards Unit ID    "
                        ' The standards unit ID links this polygon to a unit written earlier. It
                        ' is copied from the list after trimming.
                        Submission.Append("                  <rst:standardsUnitID>" & FClist(I).SUID.Trim & "</rst:standardsUnitID>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Licensee ID"
                        Submission.Append("                  <rst:licenseeID>" & FClist(I).LicenseeID.Trim & "</rst:licenseeID>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest cover area"
                        Submission.Append("                  <rst:area>" & FClist(I).Area.Trim & "</rst:area>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    ' ----- Adding Do check for Forest Cover stocking status code
                    Dim ForestCover As Boolean
                    ' In VB, a Dim inside a loop body without an initializer keeps its value from
                    ' the previous pass. This explicit reset stops one polygon's forested status
                    ' from carrying over into the next.
                    ForestCover = False
                    Try
                        Fieldcontext = "Forest Cover Stocking Status"
                        ' The polygon counts as forested when the first three characters of its
                        ' stocking status are IMM, MAT, NSR or RES; a status of Nothing or blank
                        ' leaves it not forested. The flag gates reserve, site index, site index
                        ' source and tree cover pattern below. Reference year, stocking status and
                        ' stocking type are written for every polygon.
                        If FClist(I).StockingStatus IsNot Nothing Then
                            If FClist(I).StockingStatus.Trim <> "" Then
                                If (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim = "IMM" Or (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim = "MAT" Or (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim = "NSR" Or (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim = "RES" Then ForestCover = True
                            End If
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "ForestCover Reference Year"
                        ' The reference year is always written after trimming, whether or not the
                        ' polygon is forested.
                        Submission.Append("                  <rst:referenceYear>" & FClist(I).ReferenceYear.Trim & "</rst:referenceYear>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    ' ------- Start to write out the resource information
                    Try
                        ' For a forested polygon, a reserve type that is blank or starts with N
                        ' writes N and an empty objective. Any other type writes its first letter,
                        ' then the objective's first three characters, or an empty objective when
                        ' it starts with N. Type G or D with a blank or N objective only shows a
                        ' warning.
                        If ForestCover = True Then
                            Fieldcontext = "Forest Cover Tab at field: Reserve Type Code"
                            If (FClist(I).ReserveType + " ").Substring(0, 1).Trim = "N" Or (FClist(I).ReserveType + " ").Substring(0, 1).Trim = "" Then
                                Submission.Append("                  <rst:reserveTypeCode>N</rst:reserveTypeCode>" & vbCrLf)
                                Submission.Append("                  <rst:reserveObjectiveCode></rst:reserveObjectiveCode>" & vbCrLf)
                            Else
                                Submission.Append("                  <rst:reserveTypeCode>" & (FClist(I).ReserveType + " ").Substring(0, 1).Trim & "</rst:reserveTypeCode>" & vbCrLf)
                                Fieldcontext = "Forest Cover Tab at field: Reserve Objective Code"
                                If (FClist(I).ReserveObjective + " ").Substring(0, 1).Trim = "N" Then
                                    Submission.Append("                  <rst:reserveObjectiveCode></rst:reserveObjectiveCode>" & vbCrLf)
                                Else
                                    Submission.Append("                  <rst:reserveObjectiveCode>" & (FClist(I).ReserveObjective + "   ").Substring(0, 3).Trim & "</rst:reserveObjectiveCode>" & vbCrLf)
                                End If
                                If ((FClist(I).ReserveType + " ").Substring(0, 1).Trim = "G" Or (FClist(I).ReserveType + " ").Substring(0, 1).Trim = "D") And ((FClist(I).ReserveObjective + " ").Substring(0, 1).Trim = "N" Or (FClist(I).ReserveObjective + " ").Substring(0, 1).Trim = "") Then
                                    MsgBox("Warning:  You have a Reserve Type of G or D but no Reserve Objective code")
                                End If
                            End If
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Tab at field: Site Index"
                        If ForestCover = True Then    'added because not required for NSR or NAR
                            ' Padding the trimmed site index and cutting it back to its own length
                            ' returns the trimmed value, so ' 18 ' gives 18. A blank value writes
                            ' an empty element and warns, without setting SubmissionErr.
                            Submission.Append("                  <rst:siteIndex>" & (FClist(I).SiteIndex.Trim + "            ").Substring(0, FClist(I).SiteIndex.Trim.Length).Trim & "</rst:siteIndex>" & vbCrLf)
                            If (FClist(I).SiteIndex.Trim + "            ").Substring(0, FClist(I).SiteIndex.Trim.Length).Trim = "" Then MsgBox("WARNING: Site Index is null for a forested polygon")
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Tab at field: Site Index Source.  (check to make sure it is not blank)"
                        If ForestCover = True Then    ' added because not required for NSR or NAR
                            ' The site index source keeps its first character. A blank source
                            ' still writes an empty element, followed by a warning.
                            Submission.Append("                  <rst:siteIndexSource>" & (FClist(I).SiteIndexSource + " ").Substring(0, 1).Trim & "</rst:siteIndexSource>" & vbCrLf)
                            If (FClist(I).SiteIndexSource + " ").Substring(0, 1).Trim = "" Then MsgBox("WARNING: Site Index Source is blank for a forested polygon")
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover at field: Tree Cover Patern"
                        If ForestCover = True Then
                            Submission.Append("                  <rst:treeCoverPattern>" & (FClist(I).TreeCoverPatern + " ").Substring(0, 1).Trim & "</rst:treeCoverPattern>" & vbCrLf)
                            ' The pattern keeps one character. The warning fires when the stocking
                            ' status is not NSR and the pattern is blank; only a message is shown.
                            If (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim <> "NSR" And (FClist(I).TreeCoverPatern + "   ").Substring(0, 1).Trim = "" Then MsgBox("Warning.  Tree Cover Pattern is blank and stocking status is not NSR")
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    ' strerror receives the caught exception. This Catch, unlike the others, adds
                    ' the exception message to the field label.
                    Dim strerror As Exception
                    Try
                        Fieldcontext = "Forest Cover at field: Re-entry Year"
                        ' A re-entry year of Nothing is replaced with an empty string in the list
                        ' item itself. Later Trim calls then succeed, and the change stays in
                        ' FClist.
                        If FClist(I).ReEntryYr Is Nothing Then
                            FClist(I).ReEntryYr = ""  ' this is used when saving polygon values for a subsequent month.  ReEntry year and Yearprepared were saved as null.
                        End If
                        ' The warning is shown when the objective's first three characters are TIM
                        ' and the re-entry year is blank. The re-entry element itself is written
                        ' only when a year is present.
                        If (FClist(I).ReserveObjective + "   ").Substring(0, 3).Trim = "TIM" And FClist(I).ReEntryYr.Trim = "" Then MsgBox("Warning, Reserve Objective code is not TIM and re-entry year is not null")
                        If FClist(I).ReEntryYr.Trim <> "" Then Submission.Append("                  <rst:re-entryYear>" & FClist(I).ReEntryYr.Trim & "</rst:re-entryYear>" & vbCrLf)
                    Catch strerror
                        MsgBox("you have an error in field:" & Fieldcontext & "Error reported:" & strerror.Message)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Tab at field: Stocking Status"
                        ' Stocking status and stocking type are written for every polygon, each
                        ' cut to three characters after padding.
                        Submission.Append("                  <rst:stockingStatus>" & (FClist(I).StockingStatus + "   ").Substring(0, 3).Trim & "</rst:stockingStatus>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    Try
                        Fieldcontext = "Forest Cover Tab at field: Stocking Type"
                        Submission.Append("                  <rst:stockingType>" & (FClist(I).StockingType + "   ").Substring(0, 3).Trim & "</rst:stockingType>" & vbCrLf)
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try

                    ' layerList is always written, even when the polygon has no layers. Each layer
                    ' gets its fields in a fixed order: code, crown closure, stem counts,
                    ' well-spaced and free-growing values, basal area when set, then species and
                    ' damage agents.
                    Submission.Append("                  <rst:layerList> " & vbCrLf)    ' starts the layer List for forest cover
                    For J = 0 To FClist(I).LayerListCount - 1    ' Loops through all layers
                        ' ------------  Start the layer 
                        Submission.Append("                     <rst:Layer> " & vbCrLf)
                        '  ----------- Write out to xml all the forest cover information for this layer
                        Try
                            Fieldcontext = "Layer Tab at field: Layer Code"
                            ' The layer code keeps two characters although it is padded with three
                            ' spaces. For example, '1 - main' gives '1 ', which trims to 1.
                            Submission.Append("                        <rst:layerCode>" & (FClist(I).LayerList(J).LayerCode + "   ").Substring(0, 2).Trim & "</rst:layerCode>" & vbCrLf)
                        Catch    ' Try block for Layer Code 
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer Tab at field:Crown Closure"
                            Submission.Append("                        <rst:crownClosure>" & FClist(I).LayerList(J).CrownClosure.Trim & "</rst:crownClosure>" & vbCrLf)
                        Catch    ' Try block for Crownclosure
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer Tab at field:Total Stems"
                            Submission.Append("                        <rst:totalStems>" & FClist(I).LayerList(J).TotalStems.Trim & "</rst:totalStems>" & vbCrLf)
                        Catch    ' Try block for Total Stems
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer Tab at field:Total Well Spaced"
                            Submission.Append("                        <rst:totalWellSpaced>" & FClist(I).LayerList(J).TotalWellSpaced.Trim & "</rst:totalWellSpaced>" & vbCrLf)
                        Catch    ' Try block for Total well spaced 
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer tab at field:Well Spaced"
                            Submission.Append("                        <rst:wellSpaced>" & FClist(I).LayerList(J).WellSpaced.Trim & "</rst:wellSpaced>" & vbCrLf)
                        Catch    ' Try block for well spaced 
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer tab at field:Free Growing"
                            Submission.Append("                        <rst:freeGrowing>" & FClist(I).LayerList(J).FreeGrowing.Trim & "</rst:freeGrowing>" & vbCrLf)
                        Catch    ' Try block for free growing 
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try
                        Try
                            Fieldcontext = "Layer Tab at field:Basal Area"
                            ' Basal area is left out when it is blank or exactly 0. Any other
                            ' value is written trimmed.
                            If Not (FClist(I).LayerList(J).BasalArea.Trim = "" Or FClist(I).LayerList(J).BasalArea.Trim = "0") Then
                                Submission.Append("                        <rst:basalArea>" & FClist(I).LayerList(J).BasalArea.Trim & "</rst:basalArea>" & vbCrLf)
                            End If
                        Catch    ' Try block for Basal Area
                            MsgBox("you have an error in field:" & Fieldcontext)
                            SubmissionErr = True
                        End Try

                        ' treeSpeciesList is always emitted and may be empty. K runs over
                        ' SpeciesCount entries of SpeciesList, and each entry gets its own
                        ' TreeSpecies element.
                        Submission.Append("                        <rst:treeSpeciesList> " & vbCrLf)
                        ' ------------- Write out Species information (one for each species type
                        For K = 0 To FClist(I).LayerList(J).SpeciesCount - 1
                            Submission.Append("                           <rst:TreeSpecies> " & vbCrLf)
                            '   ---------- Start writing out xml
                            Try
                                Fieldcontext = "Species Tab at field: species Code"
                                ' The species code is cut to three characters. The species
                                ' percentage below is written whole after trimming.
                                Submission.Append("                              <rst:speciesCode>" & (FClist(I).LayerList(J).SpeciesList(K).speciesCode + "   ").Substring(0, 3).Trim & "</rst:speciesCode>" & vbCrLf)
                            Catch    ' Try block for species code
                                MsgBox("you have an error in field:" & Fieldcontext)
                                SubmissionErr = True
                            End Try
                            Try
                                Fieldcontext = "Species Tab at field: Species Percentage"
                                Submission.Append("                              <rst:speciesPercent>" & FClist(I).LayerList(J).SpeciesList(K).SpeciesPercent.Trim & "</rst:speciesPercent>" & vbCrLf)
                            Catch    ' Species Percentage
                                MsgBox("you have an error in field:" & Fieldcontext)
                                SubmissionErr = True
                            End Try
                            Try
                                Fieldcontext = "Species tab at field: Average Age"
                                ' Average age and average height are checked for Nothing and
                                ' blank, so they are simply omitted when missing and never raise
                                ' an error.
                                If FClist(I).LayerList(J).SpeciesList(K).AverageAge IsNot Nothing Then
                                    If FClist(I).LayerList(J).SpeciesList(K).AverageAge.Trim.Length > 0 Then
                                        Submission.Append("                              <rst:averageAge>" & FClist(I).LayerList(J).SpeciesList(K).AverageAge.Trim & "</rst:averageAge>" & vbCrLf)
                                    End If
                                End If
                            Catch    ' Average Age 
                                MsgBox("you have an error in field:" & Fieldcontext)
                                SubmissionErr = True
                            End Try
                            Try
                                Fieldcontext = "Species tab at field: Average Height"
                                If FClist(I).LayerList(J).SpeciesList(K).AverageHeight IsNot Nothing Then
                                    If FClist(I).LayerList(J).SpeciesList(K).AverageHeight.Trim.Length > 0 Then
                                        Submission.Append("                              <rst:averageHeight>" & FClist(I).LayerList(J).SpeciesList(K).AverageHeight.Trim & "</rst:averageHeight>" & vbCrLf)
                                    End If
                                End If
                            Catch    ' Average Height
                                MsgBox("you have an error in field:" & Fieldcontext)
                                SubmissionErr = True
                            End Try
                            ' ------------ Finished writing out xml
                            Submission.Append("                           </rst:TreeSpecies> " & vbCrLf)
                        Next K
                        Submission.Append("                        </rst:treeSpeciesList> " & vbCrLf)
                        Submission.Append("                        <rst:damageAgentList> " & vbCrLf)
                        ' Damage agents are stored in three parallel arrays indexed by K: code,
                        ' incidence percent and incidence area. Each array must hold damageCount
                        ' entries. All four appends share one Try and one field label.
                        For K = 0 To FClist(I).LayerList(J).damageCount - 1
                            Submission.Append("                           <rst:DamageAgent> " & vbCrLf)
                            Try
                                Fieldcontext = "Species Tab at field: Damage Agent Information"
                                Submission.Append("                              <rst:damageAgentCode>" & (FClist(I).LayerList(J).DamageAgent(K) + "   ").Substring(0, 3).Trim & "</rst:damageAgentCode>" & vbCrLf)
                                Submission.Append("                              <rst:incidencePercent>" & FClist(I).LayerList(J).DamageAgentPercent(K).Trim & "</rst:incidencePercent>" & vbCrLf)
                                Submission.Append("                              <rst:incidenceArea >" & FClist(I).LayerList(J).DamageIncidentArea(K).Trim & "</rst:incidenceArea >" & vbCrLf)
                                Submission.Append("                           </rst:DamageAgent> " & vbCrLf)
                            Catch
                                MsgBox("you have an error in field:" & Fieldcontext)
                                SubmissionErr = True
                            End Try
                        Next K
                        Submission.Append("                        </rst:damageAgentList> " & vbCrLf)
                        Submission.Append("                     </rst:Layer> " & vbCrLf)
                    Next J
                    '   End Layer list loop 
                    Submission.Append("                  </rst:layerList> " & vbCrLf)
                    ' Write out any Non Mappable components
                    Try
                        ' Non-mappable components are listed only when the count is positive. The
                        ' whole loop shares one Try, so an error stops the remaining components of
                        ' this polygon, and Fieldcontext names the last labelled field reached.
                        If FClist(I).NonMapableCount > 0 Then
                            Submission.Append("                  <rst:nonMappableComponentList> " & vbCrLf)
                            For J = 0 To FClist(I).NonMapableCount - 1
                                Submission.Append("                     <rst:NonMappableComponent> " & vbCrLf)
                                Fieldcontext = "Forest Cover Tab at field: Non Mappable ID (check to make sure it is not blank)"
                                Submission.Append("                        <rst:nmcId>" & FClist(I).NonMapable(J).id.Trim & "</rst:nmcId>" & vbCrLf)
                                Fieldcontext = "Forest Cover Tab at field: Non Mappable Stocking Status (check to make sure it is not blank)"
                                Submission.Append("                        <rst:stockingStatus>" & (FClist(I).NonMapable(J).StockingStatus + "   ").Substring(0, 3).Trim & "</rst:stockingStatus>" & vbCrLf)
                                Fieldcontext = "Forest Cover Tab at field: Non Mappable Stocking Type (check to make sure it is not blank)"
                                Submission.Append("                        <rst:stockingType>" & (FClist(I).NonMapable(J).StockingType + "   ").Substring(0, 3).Trim & "</rst:stockingType>" & vbCrLf)
                                Submission.Append("                        <rst:nmcArea>" & FClist(I).NonMapable(J).Area.Trim & "</rst:nmcArea>" & vbCrLf)
                                Submission.Append("                     </rst:NonMappableComponent> " & vbCrLf)
                            Next J
                            Submission.Append("                  </rst:nonMappableComponentList> " & vbCrLf)
                        End If
                    Catch
                        MsgBox("you have an error in field:" & Fieldcontext)
                        SubmissionErr = True
                    End Try
                    ' These end tags close the ForestCoverPolygon and openingItem opened at the
                    ' start of the pass. They are written even if some of its fields failed.
                    Submission.Append("               </rst:ForestCoverPolygon>" & vbCrLf)
                    ' ---------------- Close out the openning information for forest cover
                    Submission.Append("            </rst:openingItem>" & vbCrLf)
                Next
            End If
        End If
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)
        Submission.Append("<!-- ******************End of Forest Cover Information ***********-->" & vbCrLf)
        Submission.Append("<!-- *************************************************************-->" & vbCrLf)


        ' These end tags close, in reverse order, the elements opened at the top of the method.
        ' They are written regardless of errors.
        Submission.Append("         </rst:Opening>" & vbCrLf)
        Submission.Append("      </rst:submissionItem>" & vbCrLf)
        Submission.Append("   </rst:ResultsSubmission>" & vbCrLf)
        Submission.Append("</esf:submissionContent>" & vbCrLf)
        Submission.Append("</esf:ESFSubmission>" & vbCrLf)
        ' Errors never block output. The summary warning is shown once, and the built text is
        ' still handed to the preview.
        If SubmissionErr = True Then MsgBox("Errors encountered.  Submission generated but it is not valid.  Some data may have been lost.  Please correct errors before submitting it to ESF")

        ' The preview form receives the builder itself and is shown modally, so this handler
        ' returns only after the dialog is closed.
        SubmissionPreview.SubmissionText = Submission
        SubmissionPreview.ShowDialog()
    End Sub 'Click End sub

End Class
