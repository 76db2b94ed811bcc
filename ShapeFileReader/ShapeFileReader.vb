' Loads a shapefile and its attribute table through the SHPDLL wrapper into managed lists.
' features holds one vertex list per shape, AttributeValues holds one row of strings per shape,
' and minX, minY, maxX and maxY hold the envelope of all shapes read. OpenFileDialog lets the user
' pick a .shp file and stores its path without the extension. OpenFile then passes that base name
' to both the geometry open call and the table open call, so FileName must be set before OpenFile
' runs. OpenFile takes GeometryType from the file's shape type unless GeometryTypeOverride is set,
' copies each shape's vertices, closes any polygon ring left open and reads each record's fields
' as text.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports VBShapeFile
Imports CommonClasses

Public Class ShapeFileReader
    ''' <summary>
    ''' The four bounds start at opposite extremes so the first shape read replaces them. OpenFile
    ''' never resets them, so a second call widens the envelope rather than starting over.
    ''' </summary>
    Public minX As Double = 99999999999.0
    Public minY As Double = 99999999999.0
    Public maxX As Double = -99999999999.0
    Public maxY As Double = -99999999999.0
    ''' <summary>
    ''' There is one entry per shape in file order, and entry n lines up with row n of
    ''' AttributeValues.
    ''' </summary>
    Public features As New List(Of List(Of PointD))
    Private pFileName As String
    Private pDefaultDirectory As String = "C:\"
    ''' <summary>
    ''' Set by OpenFile: 0 for point types, 1 for polyline types, 2 for polygon types and -1 for any
    ''' other type. When it is -1, no vertices are copied.
    ''' </summary>
    Public GeometryType As Integer = -1
    ''' <summary>
    ''' When this is not -1, it replaces the type detected from the file. 0 and 1 copy point and line
    ''' vertices and 2 applies ring closing.
    ''' </summary>
    Public GeometryTypeOverride As Integer = -1 'default when not specified
    Public AttributeNames As List(Of String)
    Public AttributeValues As ArrayList 'of rows or list of string lists

    ''' <summary>
    ''' Serves as the dialog's starting folder and is replaced by the folder of the last file
    ''' picked.
    ''' </summary>
    Public Property DefaultDirectory() As String
        Get
            Return pDefaultDirectory
        End Get
        Set(ByVal Value As String)
            pDefaultDirectory = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the base path that OpenFile opens. After the dialog it has no extension, so the same
    ''' name reaches both SHPOpen and DBFOpen.
    ''' </summary>
    Public Property FileName() As String
        Get
            Return pFileName
        End Get
        Set(ByVal Value As String)
            pFileName = Value
            'pFileName property to be used by the "OpenFile" method
        End Set
    End Property


    Public Sub OpenFileDialog()
        Dim mOpenFileDialog As New OpenFileDialog
        Dim i As Integer
        Try
            With mOpenFileDialog
                'open File Dialogbox
                .InitialDirectory = pDefaultDirectory
                .Filter = "Text files (*.shp)|*.shp|All files|*.*"

                If .ShowDialog() = DialogResult.OK Then
                    pFileName = .FileName 'FileName property of the OpenFileDialog
                    ' The folder is everything up to and including the last backslash, so
                    ' "C:\data\roads.shp" gives "C:\data\".
                    i = FileName.LastIndexOf("\")
                    pDefaultDirectory = FileName.Substring(0, i + 1)
                Else
                    Exit Sub
                End If
            End With
        Catch exp As Exception
            MessageBox.Show(exp.Message)
            Exit Sub
        End Try
        ' Drops the last four characters, turning "C:\data\roads.shp" into "C:\data\roads". This
        ' runs only after OK, because a cancel or an error exits first.
        pFileName = FileName.Substring(0, (FileName.Length - 4))

    End Sub
    ''' <summary>
    ''' Returns 0 on success, 1 when opening the files throws and 2 when reading the header throws.
    ''' On a non-zero result features and AttributeValues are left as they were.
    ''' </summary>
    Public Function OpenFile() As Integer

        Dim nEntities As Integer
        Dim nFieldCount As Integer
        Dim lShapeType As SHPDLL.ShapeType
        Dim hDBFHandle As IntPtr
        Dim iShape As Integer
        Dim hSHP As IntPtr
        Dim iField As Integer
        Dim fieldDecimals As Integer
        Dim fieldWidth As Integer
        Dim padfMinBound As Double()
        Dim padfMaxBound As Double()
        Dim shapeObject As SHPDLL.SHPObject
        Dim hEntity As IntPtr

        Const dDistTolerance As Double = 0.01

        Try

            hSHP = SHPDLL.SHPOpen(pFileName, "rb")
            hDBFHandle = SHPDLL.DBFOpen(pFileName, "rb")

        Catch
            MsgBox(("Invalid Shape file name.  Error description= " & Err.Description))
            ' The shape file may have opened before its table failed.
            If hSHP <> IntPtr.Zero Then SHPDLL.SHPClose(hSHP)
            OpenFile = 1
            Exit Function
        End Try

        '###THIS SUBROUTINE RETURNS "invalid handle" DURING DEBUG MODE WHEN THE DEBUGGER IS FIRST INVOKED
        'BUT WHEN RUN NORMALLY DOES RETURN A VALID HANDLE###

        padfMinBound = New Double() {0, 0, 0, 0}
        padfMaxBound = New Double() {0, 0, 0, 0}
        Try
            ' The entity count bounds the shape loop.
            SHPDLL.SHPGetInfo(hSHP, nEntities, lShapeType, padfMinBound, padfMaxBound)
        Catch
            MsgBox("Invalid Shape file.  Error description = " & Err.Description)
            SHPDLL.SHPClose(hSHP)
            SHPDLL.DBFClose(hDBFHandle)
            OpenFile = 2
            Exit Function
        End Try

        ' The override wins whenever it is not -1, even if it does not match the file's real shape
        ' type.
        If GeometryTypeOverride = -1 Then
            Select Case lShapeType
                Case SHPDLL.ShapeType.Point, SHPDLL.ShapeType.MultiPoint, SHPDLL.ShapeType.PointZ, SHPDLL.ShapeType.MultiPointZ, SHPDLL.ShapeType.PointM, SHPDLL.ShapeType.MultiPointM
                    GeometryType = 0 'point, for clsShapeFileReader
                Case SHPDLL.ShapeType.PolyLine, SHPDLL.ShapeType.PolyLineZ, SHPDLL.ShapeType.PolyLineM
                    GeometryType = 1 'linestring, for clsShapeFileReader
                Case SHPDLL.ShapeType.Polygon, SHPDLL.ShapeType.PolygonZ, SHPDLL.ShapeType.PolygonM
                    GeometryType = 2 'polygon, for clsShapeFileReader
                Case Else 'undefined
                    GeometryType = -1 'minimum bounding rectangle used for file envelope
            End Select
        Else
            GeometryType = GeometryTypeOverride
        End If


        ' The attribute field count sizes fieldTypes and bounds both field loops.
        nFieldCount = SHPDLL.DBFGetFieldCount(hDBFHandle)
        shapeObject = New SHPDLL.SHPObject
        ' A VB array bound is its upper index, so this gives nFieldCount + 1 slots. Only indexes 0
        ' to nFieldCount - 1 are filled and read.
        Dim fieldTypes(nFieldCount) As SHPDLL.DBFFieldType

        AttributeNames = New List(Of String) 'clear
        For iField = 0 To nFieldCount - 1
            ' A fresh buffer is used for each field so that a shorter name does not keep
            ' characters left over from the one before.
            Dim buffer As New System.Text.StringBuilder(12)
            'as long as the list of fields for each shape will remain constant, 5/31/2007
            fieldTypes(iField) = SHPDLL.DBFGetFieldInfo(hDBFHandle, iField, buffer, fieldWidth, fieldDecimals)
            ' Names are added in field order, so each name's index matches iField in the value
            ' rows.
            AttributeNames.Add(buffer.ToString) 'for the problem with new file being smaller than the old one

        Next iField
        ' Both lists are replaced on each call, unlike the bounds.
        AttributeValues = New ArrayList
        features = New List(Of List(Of PointD))

        Dim vertexX As Double()
        Dim vertexY As Double()
        Dim iLastPart As Integer

        Dim previousPoint As PointD
        Dim pointList As List(Of PointD)

        Dim attributes As List(Of String)

        For iShape = 0 To nEntities - 1
            hEntity = SHPDLL.SHPReadObject(hSHP, iShape)

            ' The native record is copied into the managed shapeObject, giving its bounds, vertex
            ' count and the pointers to its coordinate arrays.
            Marshal.PtrToStructure(hEntity, shapeObject)

            If Me.minX > shapeObject.dfXMin Then
                Me.minX = shapeObject.dfXMin
            End If


            If Me.minY > shapeObject.dfYMin Then
                Me.minY = shapeObject.dfYMin
            End If


            If Me.maxX < shapeObject.dfXMax Then
                Me.maxX = shapeObject.dfXMax
            End If
            If Me.maxY < shapeObject.dfYMax Then
                Me.maxY = shapeObject.dfYMax
            End If


            'create list requided for shpid value
            vertexX = New Double(shapeObject.nVertices - 1) {}
            vertexY = New Double(shapeObject.nVertices - 1) {}
            ' nVertices doubles are copied from native memory into managed arrays before the
            ' geometry is built.
            ' A null shape has no vertex arrays at all.
            If shapeObject.nVertices > 0 Then
                Marshal.Copy(shapeObject.padfX, vertexX, 0, shapeObject.nVertices)
                Marshal.Copy(shapeObject.padfY, vertexY, 0, shapeObject.nVertices)
            End If
            ' The copies must be made before this call, because padfX and padfY point into the
            ' native object it releases.
            SHPDLL.SHPDestroyObject(hEntity)

            pointList = New List(Of PointD)
            ' previousPoint holds the last vertex added, used for the near-duplicate check.
            ' iLastPart is the index in pointList where the current ring starts.
            previousPoint = New PointD
            iLastPart = 0

            If (GeometryType = 2) Then
                For inVerIdx = 0 To shapeObject.nVertices - 1
                    Dim p As New PointD
                    If inVerIdx = 0 Then
                        iLastPart = 0

                        previousPoint.X = vertexX(inVerIdx)
                        previousPoint.Y = vertexY(inVerIdx)
                        p.X = vertexX(inVerIdx)
                        p.Y = vertexY(inVerIdx)
                        pointList.Add(p)
                    Else
                        ' Both axes must differ by less than 0.01 for the warning to show. A
                        ' message box opens for each such pair, and the point is still kept.
                        If Math.Abs(previousPoint.X - vertexX(inVerIdx)) < (dDistTolerance) And Math.Abs(previousPoint.Y - vertexY(inVerIdx)) < (dDistTolerance) Then
                            MsgBox("Warning. Found a point within one meter of the next one (but kept it)")


                        End If
                        p.X = vertexX(inVerIdx)
                        p.Y = vertexY(inVerIdx)
                        pointList.Add(p)
                        previousPoint.X = p.X
                        previousPoint.Y = p.Y

                        ' A vertex equal to the ring's first point, other than that first point
                        ' itself, closes the ring, and the next ring starts after it. For
                        ' A,B,C,A,D,E,F,D, iLastPart becomes 4 after the second A and 8 after the
                        ' second D.
                        If ((pointList(iLastPart) = pointList(pointList.Count - 1)) And Not iLastPart = inVerIdx) Then
                            iLastPart = pointList.Count
                        End If
                    End If
                Next
                ' If the last ring never returned to its start, Count is greater than iLastPart.
                ' For A,B,C,A,D,E,F, Count 7 differs from 4, so D is appended. A shape with no
                ' vertices leaves both at 0 and adds nothing.
                If pointList.Count <> iLastPart Then
                    ' the last ring was not closed
                    MsgBox("last ring was not closed so additional point added to close the polygon")

                    pointList.Add(pointList(iLastPart))

                End If
            End If

            ' Points and lines take the vertices as they are, with the same near-duplicate warning
            ' but no ring logic.
            If (GeometryType = 1 Or GeometryType = 0) Then
                For inVerIdx = 0 To shapeObject.nVertices - 1
                    Dim p As New PointD
                    If inVerIdx = 0 Then
                        iLastPart = 0

                        previousPoint.X = vertexX(inVerIdx)
                        previousPoint.Y = vertexY(inVerIdx)
                        p.X = vertexX(inVerIdx)
                        p.Y = vertexY(inVerIdx)
                        pointList.Add(p)
                    Else
                        If Math.Abs(previousPoint.X - vertexX(inVerIdx)) < (dDistTolerance) And Math.Abs(previousPoint.Y - vertexY(inVerIdx)) < (dDistTolerance) Then
                            MsgBox("Warning.  Found a point within one meter of the next one (but kept it)")
                        End If
                        p.X = vertexX(inVerIdx)
                        p.Y = vertexY(inVerIdx)
                        pointList.Add(p)
                        previousPoint.X = p.X
                        previousPoint.Y = p.Y

                    End If

                Next
            End If


            ' Each shape adds an entry, even an empty one, which keeps features aligned with the
            ' attribute rows.
            features.Add(pointList)

            'changed 5/31/2007 to get around feature had more attributes than the previous one

            attributes = New List(Of String)


            ' Each row gets exactly one string per field, in field order. A NULL value, an invalid
            ' field and any type not listed all become a single space.
            For iField = 0 To nFieldCount - 1
                Select Case fieldTypes(iField)
                    Case SHPDLL.DBFFieldType.FTDouble
                        If SHPDLL.DBFIsAttributeNULL(hDBFHandle, iShape, iField) = 0 Then
                            attributes.Add(CStr(SHPDLL.DBFReadDoubleAttribute(hDBFHandle, iShape, iField)))
                        Else
                            attributes.Add(" ")
                        End If
                    Case SHPDLL.DBFFieldType.FTLogical
                        If SHPDLL.DBFIsAttributeNULL(hDBFHandle, iShape, iField) = 0 Then
                            attributes.Add(CStr(SHPDLL.DBFReadLogicalAttribute(hDBFHandle, iShape, iField)))
                        Else
                            attributes.Add(" ")
                        End If
                    Case SHPDLL.DBFFieldType.FTInteger
                        If SHPDLL.DBFIsAttributeNULL(hDBFHandle, iShape, iField) = 0 Then
                            attributes.Add(CStr(SHPDLL.DBFReadIntegerAttribute(hDBFHandle, iShape, iField)))
                        Else
                            attributes.Add(" ")
                        End If

                    Case SHPDLL.DBFFieldType.FTDate
                        If SHPDLL.DBFIsAttributeNULL(hDBFHandle, iShape, iField) = 0 Then
                            attributes.Add(CStr(SHPDLL.DBFReadDateAttribute(hDBFHandle, iShape, iField)))
                        Else
                            attributes.Add(" ")
                        End If

                    Case SHPDLL.DBFFieldType.FTInvalid
                        attributes.Add(" ")

                    Case Else
                        If SHPDLL.DBFIsAttributeNULL(hDBFHandle, iShape, iField) = 0 Then
                            attributes.Add(" ")
                        Else
                            attributes.Add(" ")
                        End If
                End Select
            Next
            ' Each row is a separate list, so records never share or grow a list from an earlier
            ' shape.
            AttributeValues.Add(attributes)

        Next iShape

        ' Both handles are closed only on the success path; the earlier exits close them in their
        ' own Catch blocks.
        SHPDLL.SHPClose(hSHP)
        SHPDLL.DBFClose(hDBFHandle)
        Return 0
    End Function
End Class
