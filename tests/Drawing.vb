Imports System.Globalization

''' <summary>
''' Writes small ASCII DXF drawings for the tests, and opens them in the program through File›Open
''' as a user does.
''' </summary>
Public Module Drawing
    Private Function N(v As Double) As String
        Return v.ToString("R", CultureInfo.InvariantCulture)
    End Function

    Public Function Line(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As String
        Return String.Join(vbLf, "0", "LINE", "8", "0", "10", N(x1), "20", N(y1), "11", N(x2), "21", N(y2))
    End Function

    Public Function Circle(x As Double, y As Double, r As Double) As String
        Return String.Join(vbLf, "0", "CIRCLE", "8", "0", "10", N(x), "20", N(y), "40", N(r))
    End Function

    ''' <summary>An arc from angle a1 to a2, in degrees, counter-clockwise.</summary>
    Public Function Arc(x As Double, y As Double, r As Double, a1 As Double, a2 As Double) As String
        Return String.Join(vbLf, "0", "ARC", "8", "0", "10", N(x), "20", N(y), "40", N(r), "50", N(a1), "51", N(a2))
    End Function

    ''' <summary>A polyline through x, y, bulge triples.</summary>
    Public Function Polyline(closed As Boolean, ParamArray xyb() As Double) As String
        Dim parts As New List(Of String) From {"0", "LWPOLYLINE", "8", "0", "90", CStr(xyb.Length \ 3), "70", If(closed, "1", "0")}
        For i = 0 To xyb.Length - 3 Step 3
            parts.AddRange({"10", N(xyb(i)), "20", N(xyb(i + 1)), "42", N(xyb(i + 2))})
        Next
        Return String.Join(vbLf, parts)
    End Function

    Private Folder As String

    ''' <summary>A new file name in the tests' own folder, which each run starts empty, so the file dialogs list few files.</summary>
    Public Function TempFile(extension As String) As String
        If Folder Is Nothing Then
            Folder = Path.Combine(Path.GetTempPath(), "glasscarver-tests")
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
            Directory.CreateDirectory(Folder)
        End If
        Return Path.Combine(Folder, Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>A drawing of these entities in a new file; returns its path.</summary>
    Public Function Dxf(ParamArray entities() As String) As String
        Dim file = TempFile(".dxf")
        IO.File.WriteAllText(file, String.Join(vbLf, "0", "SECTION", "2", "ENTITIES", String.Join(vbLf, entities), "0", "ENDSEC", "0", "EOF") & vbLf)
        Return file
    End Function

    ''' <summary>Opens a file in the running program through File›Open.</summary>
    Public Sub Open(file As String)
        Dim main = Program.Main()
        Ui.ExpectFile(file)
        Ui.Run(Sub() main.OpenToolStripMenuItem.PerformClick())
    End Sub
End Module
