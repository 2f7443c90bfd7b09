Imports System.IO
Imports AxMICRODRAWOCXLib

''' <summary>
''' Program-wide data and helpers: the settings, the language texts, the 20 tool slots, the cutters
''' of the open emery-cutter library, the drawing layers and the text-file I/O. Every path is built
''' on GetPath.
''' </summary>
Public Module General
    Public Tools As New List(Of xTool)
    ''' <summary>
    ''' Cutters of the library last read by ReadEmeryCutters, as the emery-cutter forms show them.
    ''' </summary>
    Public EmeryCutters As New ArrayList
    ' MySet must exist before MyLanguage, which opens Languages\<MySet.Language>.txt.
    Public MySet As New xSetting
    Public MyLanguage As New xLanguage

    ''' <summary>
    ''' The layers the program draws on, with their colours.
    ''' </summary>
    Private Layers() As xLayer = {New xLayer(, "0", "White"), New xLayer(, "CARVER", "Green"), New xLayer(, "PLATE", "Blue"),
        New xLayer(, "PATH", "Cyan"), New xLayer(, "DASHED", "Gray"), New xLayer(, "EDGE", "Red"), New xLayer(, "MARKING", "Magenta"),
        New xLayer(, "Arror", "Orange"), New xLayer(, "HighLight", "Yellow"), New xLayer(, "ZSQ", "White"), New xLayer(, "MARKER", "Magenta"),
        New xLayer(, "KERFLEFT", "Cyan"), New xLayer(, "KERFRIGHT", "Cyan"), New xLayer(, "KERFOFF", "Cyan"), New xLayer(, "INSIDE", "Green"),
        New xLayer(, "OUTSIDE", "Green")}

    ''' <summary>
    ''' The folder of GlassCarver.exe, without a trailing separator.
    ''' </summary>
    Public Function GetPath() As String
        Return Path.GetDirectoryName(GetType(General).Assembly.Location)
    End Function

    ''' <summary>
    ''' Creates the program's layers in the drawing. The control keeps one layer per name, so
    ''' calling this again only sets the same layers once more.
    ''' </summary>
    Public Sub CreateLayers(ByRef DrawBox As AxMicroDrawOcx)
        For Each L As xLayer In Layers
            L.CreateMe(DrawBox)
        Next
    End Sub

    ''' <summary>
    ''' Colour of a layer as a Win32 COLORREF, the form CreateLayer takes. A layer the program does
    ''' not create gets the colour of layer "0".
    ''' </summary>
    Public Function LayerNameToColor(ByVal LayerName As String, ByRef DrawBox As AxMicroDrawOcx) As Integer
        Dim Found As xLayer = Layers(0)
        For Each L As xLayer In Layers
            If UCase(L.Name) = UCase(LayerName) Then Found = L
        Next
        Return ColorTranslator.ToWin32(Found.LayerColor)
    End Function

    ''' <summary>
    ''' Names of the language files in Languages\, without ".txt".
    ''' </summary>
    Public Function GetLanguages() As String()
        Dim Names As New List(Of String)
        For Each FileName As String In GetAllFiles(GetPath() & "\Languages", "*.txt")
            Names.Add(Path.GetFileNameWithoutExtension(FileName))
        Next
        Return Names.ToArray
    End Function

    ''' <summary>
    ''' Radians to degrees.
    ''' </summary>
    Public Function Rtoa(ByVal Rad As Double) As Double
        Return Rad * 180 / Math.PI
    End Function

    ''' <summary>
    ''' Degrees to radians.
    ''' </summary>
    Public Function Ator(ByVal Ang As Double) As Double
        Return Ang * Math.PI / 180
    End Function

    ''' <summary>
    ''' The lines of a text file, one item per line.
    ''' </summary>
    Public Function ReadFile(ByVal FileName As String) As ArrayList
        Return New ArrayList(File.ReadAllLines(FileName))
    End Function

    ''' <summary>
    ''' Writes one line per item; items that are not strings are written as ToString gives them.
    ''' </summary>
    Public Sub WriteFile(ByVal Lines As IEnumerable, ByVal FileName As String)
        Dim Writer As New StreamWriter(FileName)
        For Each Line As Object In Lines
            Writer.WriteLine(Line)
        Next
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Reads the tool slots, one xTool.Strings block each, into Tools. "" is the program's own
    ''' tool file, Data\Tools.txt.
    ''' </summary>
    Public Sub ReadTools(ByVal FileName As String)
        If FileName = "" Then FileName = GetPath() & "\Data\Tools.txt"
        Tools.Clear()
        For Each Block As ArrayList In ReadBlocks(FileName, "END_TOOL")
            Dim Tool As New xTool
            Tool.Strings = Block
            Tools.Add(Tool)
        Next
    End Sub

    ''' <summary>
    ''' Writes Tools in the format ReadTools reads. "" is the program's own tool file. Each slot is
    ''' named by its place, T1 to T20, as ToolsList names them: a tool taken from the cutter library
    ''' comes without its slot's name.
    ''' </summary>
    Public Sub WriteTools(ByVal FileName As String)
        If FileName = "" Then FileName = GetPath() & "\Data\Tools.txt"
        Dim Lines As New ArrayList
        For i As Integer = 0 To Tools.Count - 1
            Tools(i).MyToolName = "T" & (i + 1)
            Lines.AddRange(Tools(i).Strings)
        Next
        WriteFile(Lines, FileName)
    End Sub

    ''' <summary>
    ''' Reads an emery-cutter library, one xEmery_cutter.Strings block each, into EmeryCutters.
    ''' </summary>
    Public Sub ReadEmeryCutters(ByVal FileName As String)
        EmeryCutters = New ArrayList
        For Each Block As ArrayList In ReadBlocks(FileName, "END_EMERY_CUTTER")
            Dim Ec As New xEmery_cutter
            Ec.Strings = Block
            EmeryCutters.Add(Ec)
        Next
    End Sub

    ''' <summary>
    ''' Splits a file into blocks of lines, each ending with the line EndMark.
    ''' </summary>
    Private Function ReadBlocks(ByVal FileName As String, ByVal EndMark As String) As ArrayList
        Dim Blocks As New ArrayList
        Dim Block As New ArrayList
        For Each Line As String In ReadFile(FileName)
            Block.Add(Line)
            If Trim(Line) = EndMark Then
                Blocks.Add(Block)
                Block = New ArrayList
            End If
        Next
        Return Blocks
    End Function

    ''' <summary>
    ''' Full names of the files in a folder that match Pattern, in name order.
    ''' </summary>
    Public Function GetAllFiles(ByVal FolderName As String, ByVal Pattern As String) As ArrayList
        Dim Files() As String = Directory.GetFiles(FolderName, Pattern)
        Array.Sort(Files)
        Return New ArrayList(Files)
    End Function

    ''' <summary>
    ''' Shows the help text that ships in Data\Help.txt.
    ''' </summary>
    Public Sub HelpShow()
        MsgBox(File.ReadAllText(GetPath() & "\Data\Help.txt"), MsgBoxStyle.Information, MyLanguage.GetString(1, 6, 1))
    End Sub
End Module
