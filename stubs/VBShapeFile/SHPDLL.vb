' Stand-in for the VBShapeFile wrapper of the shapelib C library: P/Invoke declarations that hand
' on to Debian's libshp.so.2, with only the members ShapeFileReader calls.
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' P/Invoke bindings to shapelib's libshp.so.2, limited to the calls ShapeFileReader makes. The
''' open calls and SHPGetInfo go through Checked, which turns a zero handle, or a Nothing path, into
''' an IOException rather than passing it on. The string readers copy the native ANSI text into a
''' managed String. DBFReadDateAttribute returns a date field's raw text through the string reader.
''' The caller still closes handles with SHPClose and DBFClose and frees each object with
''' SHPDestroyObject.
''' </summary>
Public Class SHPDLL
    Private Const ShapeLib As String = "libshp.so.2"

    Public Enum ShapeType
        NullShape = 0
        Point = 1
        PolyLine = 3
        Polygon = 5
        MultiPoint = 8
        PointZ = 11
        PolyLineZ = 13
        PolygonZ = 15
        MultiPointZ = 18
        PointM = 21
        PolyLineM = 23
        PolygonM = 25
        MultiPointM = 28
        MultiPatch = 31
    End Enum

    Public Enum DBFFieldType
        FTString = 0
        FTInteger = 1
        FTDouble = 2
        FTLogical = 3
        FTDate = 4
        FTInvalid = 5
    End Enum

    ''' <summary>
    ''' shapelib's SHPObject, field for field.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Class SHPObject
        Public nSHPType As ShapeType
        Public nShapeId As Integer
        Public nParts As Integer
        Public panPartStart As IntPtr
        Public panPartType As IntPtr
        Public nVertices As Integer
        Public padfX As IntPtr
        Public padfY As IntPtr
        Public padfZ As IntPtr
        Public padfM As IntPtr
        Public dfXMin As Double
        Public dfYMin As Double
        Public dfZMin As Double
        Public dfMMin As Double
        Public dfXMax As Double
        Public dfYMax As Double
        Public dfZMax As Double
        Public dfMMax As Double
        Public bMeasureIsUsed As Integer
        Public bFastModeReadObject As Integer
    End Class

    <DllImport(ShapeLib, EntryPoint:="SHPOpen")>
    Private Shared Function NativeSHPOpen(ByVal pszShapeFile As String, ByVal pszAccess As String) As IntPtr
    End Function

    <DllImport(ShapeLib, EntryPoint:="DBFOpen")>
    Private Shared Function NativeDBFOpen(ByVal pszDBFFile As String, ByVal pszAccess As String) As IntPtr
    End Function

    <DllImport(ShapeLib, EntryPoint:="SHPGetInfo")>
    Private Shared Sub NativeSHPGetInfo(ByVal hSHP As IntPtr, ByRef pnEntities As Integer, ByRef pnShapeType As ShapeType, ByVal padfMinBound As Double(), ByVal padfMaxBound As Double())
    End Sub

    <DllImport(ShapeLib)>
    Public Shared Function DBFGetFieldInfo(ByVal hDBF As IntPtr, ByVal iField As Integer, ByVal szFieldName As StringBuilder, ByRef pnWidth As Integer, ByRef pnDecimals As Integer) As DBFFieldType
    End Function

    <DllImport(ShapeLib, EntryPoint:="DBFReadStringAttribute")>
    Private Shared Function NativeDBFReadStringAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As IntPtr
    End Function

    <DllImport(ShapeLib, EntryPoint:="DBFReadLogicalAttribute")>
    Private Shared Function NativeDBFReadLogicalAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As IntPtr
    End Function

    <DllImport(ShapeLib)>
    Public Shared Function DBFGetFieldCount(ByVal hDBF As IntPtr) As Integer
    End Function

    <DllImport(ShapeLib)>
    Public Shared Function SHPReadObject(ByVal hSHP As IntPtr, ByVal iShape As Integer) As IntPtr
    End Function

    <DllImport(ShapeLib)>
    Public Shared Function DBFIsAttributeNULL(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As Integer
    End Function

    <DllImport(ShapeLib)>
    Public Shared Function DBFReadDoubleAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As Double
    End Function

    <DllImport(ShapeLib)>
    Public Shared Function DBFReadIntegerAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As Integer
    End Function

    <DllImport(ShapeLib)>
    Public Shared Sub SHPDestroyObject(ByVal psObject As IntPtr)
    End Sub

    <DllImport(ShapeLib)>
    Public Shared Sub SHPClose(ByVal hSHP As IntPtr)
    End Sub

    <DllImport(ShapeLib)>
    Public Shared Sub DBFClose(ByVal hDBF As IntPtr)
    End Sub

    ''' <summary>
    ''' Throws for a file that can't be opened, where shapelib returns NULL.
    ''' </summary>
    Public Shared Function SHPOpen(ByVal pszShapeFile As String, ByVal pszAccess As String) As IntPtr
        Return Checked(If(pszShapeFile Is Nothing, IntPtr.Zero, NativeSHPOpen(pszShapeFile, pszAccess)), pszShapeFile & ".shp")
    End Function

    Public Shared Function DBFOpen(ByVal pszDBFFile As String, ByVal pszAccess As String) As IntPtr
        Return Checked(If(pszDBFFile Is Nothing, IntPtr.Zero, NativeDBFOpen(pszDBFFile, pszAccess)), pszDBFFile & ".dbf")
    End Function

    Public Shared Sub SHPGetInfo(ByVal hSHP As IntPtr, ByRef pnEntities As Integer, ByRef pnShapeType As ShapeType, ByVal padfMinBound As Double(), ByVal padfMaxBound As Double())
        NativeSHPGetInfo(Checked(hSHP, "shape file"), pnEntities, pnShapeType, padfMinBound, padfMaxBound)
    End Sub

    Public Shared Function DBFReadLogicalAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As String
        Return Marshal.PtrToStringAnsi(NativeDBFReadLogicalAttribute(hDBF, iShape, iField))
    End Function

    ''' <summary>
    ''' shapelib has no date reader: a D field's text is its date, YYYYMMDD.
    ''' </summary>
    Public Shared Function DBFReadDateAttribute(ByVal hDBF As IntPtr, ByVal iShape As Integer, ByVal iField As Integer) As String
        Return Marshal.PtrToStringAnsi(NativeDBFReadStringAttribute(hDBF, iShape, iField))
    End Function

    Private Shared Function Checked(ByVal handle As IntPtr, ByVal name As String) As IntPtr
        If handle = IntPtr.Zero Then Throw New System.IO.IOException("Can't open " & name)
        Return handle
    End Function
End Class
