Imports System.Globalization

''' <summary>
''' Writes small ASCII DXF drawings for the tests, and opens them in the program through File›Open
''' as a user does.
''' </summary>
Public Module Drawing
    Private Function Code(v As Double) As String
        Return v.ToString("R", CultureInfo.InvariantCulture)
    End Function

    Public Function Line(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As String
        Return String.Join(vbLf, "0", "LINE", "8", "0", "10", Code(x1), "20", Code(y1), "11", Code(x2), "21", Code(y2))
    End Function

    Public Function Circle(x As Double, y As Double, r As Double) As String
        Return String.Join(vbLf, "0", "CIRCLE", "8", "0", "10", Code(x), "20", Code(y), "40", Code(r))
    End Function

    ''' <summary>An arc from angle a1 to a2, in degrees, counter-clockwise.</summary>
    Public Function Arc(x As Double, y As Double, r As Double, a1 As Double, a2 As Double) As String
        Return String.Join(vbLf, "0", "ARC", "8", "0", "10", Code(x), "20", Code(y), "40", Code(r), "50", Code(a1), "51", Code(a2))
    End Function

    ''' <summary>A polyline through x, y, bulge triples.</summary>
    Public Function Polyline(closed As Boolean, ParamArray xyb() As Double) As String
        Dim parts As New List(Of String) From {"0", "LWPOLYLINE", "8", "0", "90", CStr(xyb.Length \ 3), "70", If(closed, "1", "0")}
        For i = 0 To xyb.Length - 3 Step 3
            parts.AddRange({"10", Code(xyb(i)), "20", Code(xyb(i + 1)), "42", Code(xyb(i + 2))})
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
    ''' <summary>A coordinate as the tests compare it: rounded to 3 places.</summary>
    Public Function N(v As Double) As String
        Return Math.Round(v, 3).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The IDs of the drawing's objects of a type (-1: all; 22: a groove preview).</summary>
    Public Function Ids(main As Main, Optional type As Integer = -1) As List(Of Integer)
        Dim found As New List(Of Integer)
        Ui.Run(Sub()
                   Dim id = main.DrawBox.GetFirstObject(-1)
                   While id <> 0
                       If type = -1 OrElse main.DrawBox.GetObjectType(id) = type Then found.Add(id)
                       id = main.DrawBox.GetNextObject(id)
                   End While
               End Sub)
        Return found
    End Function

    ''' <summary>Makes these objects the selection, as picking them would.</summary>
    Public Sub SelectOnly(main As Main, ids As IEnumerable(Of Integer))
        Ui.Run(Sub()
                   main.DrawBox.ClearSelectlist(0)
                   For Each id In ids
                       main.DrawBox.AddObjectToSelectList(id, 0)
                   Next
               End Sub)
    End Sub
End Module
