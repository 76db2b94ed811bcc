''' <summary>
''' Makes test shapefiles with shapelib's own tools.
''' </summary>
Module TestData
    ''' <summary>
    ''' Writes a shapefile of the given type (polygon, arc) with one shape per entry of features
    ''' ("x y x y + x y" with + between parts) and numeric fields ID and AREA from values ("1 12.5").
    ''' Returns the path without extension, as ShapeFileReader takes it.
    ''' </summary>
    Public Function MakeShapeFile(ByVal type As String, ByVal features() As String, ByVal values() As String) As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim name = IO.Path.Combine(folder, type)
        Run("shpcreate", name & " " & type)
        For Each feature In features
            Run("shpadd", name & " " & feature)
        Next
        Run("dbfcreate", name & " -n ID 5 0 -n AREA 10 2")
        For Each value In values
            Run("dbfadd", name & " " & value)
        Next
        Return name
    End Function

    Public Const SquareWithHole As String = "0 0 100 0 100 100 0 100 0 0 + 20 20 40 20 40 40 20 40 20 20"
    Public Const Unclosed As String = "200 0 230 0 200 40"

    Private Sub Run(ByVal tool As String, ByVal arguments As String)
        Using p = Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(tool & " " & arguments & " failed")
        End Using
    End Sub
End Module
