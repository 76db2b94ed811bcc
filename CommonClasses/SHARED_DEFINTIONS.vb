''' <summary>
''' Definitions shared by the program's parts.
''' </summary>
Public Class SHARED_DEFINTIONS
    ''' <summary>
    ''' Geometry types, numbered as SpatialViewer.GeometryType reads them.
    ''' </summary>
    Public Enum SA_Geom_Type
        POINT = 0
        POLYGON = 2
    End Enum
End Class
