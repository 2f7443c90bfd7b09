''' <summary>
''' A drop-down-only list of the .txt files found under Data\EmeryCutters in the GetPath folder,
''' shown without their extension. The constructor and every entry into the control refill the list.
''' Each selection change records the chosen name and passes the matching full path to
''' General.ReadEmeryCutters.
''' </summary>
Public Class EmeryCutterFiles
    Inherits ComboBox

    Private _NowEcName As String

    Public Sub New()
        MyBase.New()
        EmeryCutterFiles_Enter(Nothing, Nothing)
    End Sub

    Public ReadOnly Property NowEcName As String
        Get
            Return _NowEcName
        End Get
    End Property

    Public ReadOnly Property GetFullEcFileName As String
        Get
            ' Rebuilds the path from the stored name; for example, "A1" gives GetPath() &
            ' "\Data\EmeryCutters\A1.txt".
            Return GetPath() & "\Data\EmeryCutters\" & _NowEcName & ".txt"
        End Get
    End Property

    Private Sub EmeryCutterFiles_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Dim prevName As String = _NowEcName
        Dim fulldir As String = GetPath() & "\Data\EmeryCutters"
        Dim allfiles As New ArrayList
        allfiles = GetAllFiles(fulldir, "*.txt")
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Items.Clear()
        If allfiles.Count > 0 Then
            For Each drstr As String In allfiles
                Dim cfile As New System.IO.FileInfo(drstr)
                ' Strips the extension text from the file name, so "A1.txt" is listed as "A1".
                Me.Items.Add(Replace(cfile.Name, cfile.Extension, ""))
            Next
        End If
        ' Entering the control reselects the previously chosen file if it still exists, otherwise the
        ' first file; either reloads its cutters through SelectedIndexChanged.
        Dim prevIndex As Integer = -1
        If prevName IsNot Nothing Then prevIndex = Me.Items.IndexOf(prevName)
        If prevIndex >= 0 Then
            Me.SelectedIndex = prevIndex
        ElseIf Me.Items.Count > 0 Then
            Me.SelectedIndex = 0
        End If
    End Sub

    Private Sub EmeryCutterFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        ' With an empty list nothing is loaded and _NowEcName keeps its last value.
        If Me.Items.Count > 0 Then
            ' In drop-down-list style the text equals the selected item, so the name matches a
            ' listed file.
            _NowEcName = Me.Text
            Call General.ReadEmeryCutters(GetFullEcFileName)
        End If
    End Sub

End Class
