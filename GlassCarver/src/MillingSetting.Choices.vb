' Runs the milling settings dialog. Captions come from the language table, preset clicks fill the
' lead-in and lead-out ratio fields, and a tool change resets the cutting depth. The shared state
' is _MyMillingSet. Each load assigns its Strings and then calls MillingSetToBoxs, while saving
' calls BoxsToMillingSet and then writes Strings out. MyMillingSet must be assigned before the
' tool list changes or a file is loaded, because these handlers use _MyMillingSet directly.
Imports System.IO

Partial Public Class MillingSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every caption from MyLanguage.GetString(5, group, item). The first index, 5, is used
    ''' for every control on this form, the second matches one group box, and the third picks an
    ''' entry within it, with 0 giving the group's own title. Some keys serve two controls: (5, 1,
    ''' 0) titles both SpeedAndStepTable and SpeedBox, and (5, 9, 20) labels both ArcStartLeadInStr
    ''' and ArcStartLeadInLenStr.
    ''' </summary>
    Private Sub SetLanguage()
        Text = MyLanguage.GetString(5, 0, 0)
        SpeedAndStepTable.Text = MyLanguage.GetString(5, 1, 0)
        SpeedBox.Text = MyLanguage.GetString(5, 1, 0)
        NormalSpeedStr.Text = MyLanguage.GetString(5, 1, 1)
        LowSpeedStr.Text = MyLanguage.GetString(5, 1, 2)
        UpSpeedStr.Text = MyLanguage.GetString(5, 1, 3)
        SpaceSpeedStr.Text = MyLanguage.GetString(5, 1, 4)
        StepByArcBox.Text = MyLanguage.GetString(5, 2, 0)
        ArcR20Str.Text = MyLanguage.GetString(5, 2, 1)
        ArcR20_30Str.Text = MyLanguage.GetString(5, 2, 2)
        ArcR30_50Str.Text = MyLanguage.GetString(5, 2, 3)
        ArcR50_100Str.Text = MyLanguage.GetString(5, 2, 4)
        ArcR100_200Str.Text = MyLanguage.GetString(5, 2, 5)
        ArcR200_500Str.Text = MyLanguage.GetString(5, 2, 6)
        ArcR500Str.Text = MyLanguage.GetString(5, 2, 7)
        StepByLineBox.Text = MyLanguage.GetString(5, 3, 0)
        LineL30Str.Text = MyLanguage.GetString(5, 3, 1)
        LineL3050Str.Text = MyLanguage.GetString(5, 3, 2)
        LineL50_70Str.Text = MyLanguage.GetString(5, 3, 3)
        LineL70Str.Text = MyLanguage.GetString(5, 3, 4)
        ToolsBox.Text = MyLanguage.GetString(5, 4, 0)
        SelectToolByItem.Text = MyLanguage.GetString(5, 4, 1)
        ClosedTables.Text = MyLanguage.GetString(5, 5, 0)
        ReLenByClosedBox.Text = MyLanguage.GetString(5, 5, 0)
        C0_20Str.Text = MyLanguage.GetString(5, 5, 1)
        C20_30Str.Text = MyLanguage.GetString(5, 5, 2)
        C30_40Str.Text = MyLanguage.GetString(5, 5, 3)
        C40_50Str.Text = MyLanguage.GetString(5, 5, 4)
        C50_80Str.Text = MyLanguage.GetString(5, 5, 5)
        C80_120Str.Text = MyLanguage.GetString(5, 5, 6)
        C120_200Str.Text = MyLanguage.GetString(5, 5, 7)
        C200_300Str.Text = MyLanguage.GetString(5, 5, 8)
        C300_500Str.Text = MyLanguage.GetString(5, 5, 9)
        C500Str.Text = MyLanguage.GetString(5, 5, 10)
        MillingDeepBox.Text = MyLanguage.GetString(5, 6, 0)
        SingleDeepStr.Text = MyLanguage.GetString(5, 6, 1)
        SpaceHeightBox.Text = MyLanguage.GetString(5, 7, 0)
        SpaceHeightStr.Text = MyLanguage.GetString(5, 7, 1)
        BallSetBox.Text = MyLanguage.GetString(5, 8, 0)
        RadiusOfBallStr.Text = MyLanguage.GetString(5, 8, 1)
        LeadTable.Text = MyLanguage.GetString(5, 9, 0)
        LeadInOutBox.Text = MyLanguage.GetString(5, 9, 0)
        LeadLenSel.Text = MyLanguage.GetString(5, 9, 1)
        InLenStr.Text = MyLanguage.GetString(5, 9, 2)
        OutLenStr.Text = MyLanguage.GetString(5, 9, 3)
        LeadScaleSel.Text = MyLanguage.GetString(5, 9, 4)
        InScaStr.Text = MyLanguage.GetString(5, 9, 5)
        OutScaStr.Text = MyLanguage.GetString(5, 9, 6)
        Str3367.Text = MyLanguage.GetString(5, 9, 7)
        Str5050.Text = MyLanguage.GetString(5, 9, 8)
        Str3030.Text = MyLanguage.GetString(5, 9, 9)
        Str1010.Text = MyLanguage.GetString(5, 9, 10)
        Str3070.Text = MyLanguage.GetString(5, 9, 11)
        Str1090.Text = MyLanguage.GetString(5, 9, 12)
        Str9010.Text = MyLanguage.GetString(5, 9, 13)
        ArcStartLeadInStr.Text = MyLanguage.GetString(5, 9, 20)
        ArcEndLeadOutStr.Text = MyLanguage.GetString(5, 9, 21)
        ArcStartLeadInLenStr.Text = MyLanguage.GetString(5, 9, 20)
        ArcEndLeadOutLenStr.Text = MyLanguage.GetString(5, 9, 21)
        OK_Button.Text = MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = MyLanguage.GetString(5, 10, 2)
        SELenBox.Text = MyLanguage.GetString(5, 11, 0)
        StartLenStr.Text = MyLanguage.GetString(5, 11, 1)
        EndLenStr.Text = MyLanguage.GetString(5, 11, 2)
    End Sub

    Public Property MyMillingSet() As xMillingSet
        Get
            Return _MyMillingSet
        End Get
        Set(ByVal Value As xMillingSet)
            _MyMillingSet = Value
        End Set
    End Property
    ''' <summary>
    ''' Passes straight through to the Enabled state of the SelectToolByItem button, so a caller can
    ''' lock tool choice without reaching into the form's controls.
    ''' </summary>
    Public Property ToolsEnabled() As Boolean
        Get
            Return SelectToolByItem.Enabled
        End Get
        Set(ByVal Value As Boolean)
            SelectToolByItem.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Both the picture and its caption label are wired here, so clicking either applies the
    ''' preset. In and out are set as two separate numbers, 33 and 67 in this case.
    ''' </summary>
    Private Sub Pic3367_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3367.Click, Str3367.Click
        LeadInSca.MyValue = 33
        LeadOutSca.MyValue = 67
    End Sub

    Private Sub Pic5050_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic5050.Click, Str5050.Click
        LeadInSca.MyValue = 50
        LeadOutSca.MyValue = 50
    End Sub

    ''' <summary>
    ''' Unlike the 33/67 or 30/70 presets, this one gives both fields the same value rather than two
    ''' parts of 100.
    ''' </summary>
    Private Sub Pic3030_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3030.Click, Str3030.Click
        LeadInSca.MyValue = 30
        LeadOutSca.MyValue = 30
    End Sub

    Private Sub Pic1010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1010.Click, Str1010.Click
        LeadInSca.MyValue = 10
        LeadOutSca.MyValue = 10
    End Sub

    Private Sub Pic3070_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3070.Click, Str3070.Click
        LeadInSca.MyValue = 30
        LeadOutSca.MyValue = 70
    End Sub

    ''' <summary>
    ''' Length mode enables the length inputs in TableLayoutPanel8 and disables the ratio inputs in
    ''' TableLayoutPanel9, and LeadScaleSel_CheckedChanged does the mirror image. Each handler sets
    ''' both panels, so whichever fires last decides which set is editable.
    ''' </summary>
    Private Sub LeadLenSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeadLenSel.CheckedChanged
        TableLayoutPanel8.Enabled = LeadLenSel.Checked
        TableLayoutPanel9.Enabled = Not LeadLenSel.Checked
    End Sub

    Private Sub LeadScaleSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeadScaleSel.CheckedChanged
        TableLayoutPanel8.Enabled = Not LeadScaleSel.Checked
        TableLayoutPanel9.Enabled = LeadScaleSel.Checked
    End Sub

    ''' <summary>
    ''' MyTool is assigned first because the new depth is read from it. Switching tools discards any
    ''' depth the user entered, replaces it with the tool's Normal_Deep, and then copies that value
    ''' into the MillingDeep control.
    ''' </summary>
    Private Sub ToolsBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsBox1.SelectedIndexChanged
        _MyMillingSet.MyTool = ToolsBox1.NowTool
        _MyMillingSet.MillingDeep = _MyMillingSet.MyTool.Normal_Deep
        MillingDeep.MyValue = _MyMillingSet.MillingDeep
    End Sub

    ''' <summary>
    ''' Opens the tool picker seeded with the current list index and with details turned off. On OK
    ''' the chosen index is written back to ToolsBox1, which relies on the list raising
    ''' SelectedIndexChanged to update the tool and depth. Cancel leaves the selection as it was.
    ''' </summary>
    Private Sub SelectToolByItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectToolByItem.Click
        Dim MyToolSel As New ToolSelect
        MyToolSel.DetailEnabled = False
        MyToolSel.ToolSel = ToolsBox1.SelectedIndex
        If MyToolSel.ShowDialog = Windows.Forms.DialogResult.OK Then
            ToolsBox1.SelectedIndex = MyToolSel.ToolSel
        End If
        ' ShowDialog does not dispose a form when it closes, so it is released here whichever
        ' button was pressed.
        MyToolSel.Dispose()
    End Sub

    Private Sub Pic1090_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1090.Click, Str1090.Click
        LeadInSca.MyValue = 10
        LeadOutSca.MyValue = 90
    End Sub

    Private Sub Pic9010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic9010.Click, Str9010.Click
        LeadInSca.MyValue = 90
        LeadOutSca.MyValue = 10
    End Sub

    Private Sub SaveSetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSetData.Click
        Dim saveFileDialog As New SaveFileDialog
        Dim FileName As String
        ' The dialog starts on Data\User.mst under GetPath(). Nothing is collected or written
        ' unless the user confirms.
        FileName = GetPath() & "\Data\User.mst"
        saveFileDialog.Filter = "Mst files(*.mst)|*.mst"
        saveFileDialog.FileName = FileName
        saveFileDialog.CheckPathExists = True
        saveFileDialog.InitialDirectory = GetPath() & "\Data"
        If saveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            FileName = saveFileDialog.FileName
            ' BoxsToMillingSet runs before Strings is read, so whatever it changes in
            ' _MyMillingSet becomes part of the lines passed to WriteFile.
            BoxsToMillingSet()
            Dim Lines As System.Collections.ArrayList = _MyMillingSet.Strings
            WriteFile(Lines, FileName)
        End If
    End Sub

    Private Sub ReadSetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadSetData.Click
        Dim OpenFileDialog As New OpenFileDialog
        Dim FileName As String
        Dim Lines As System.Collections.ArrayList
        FileName = GetPath() & "\Data\User.mst"
        OpenFileDialog.Filter = "Mst files(*.mst)|*.mst"
        OpenFileDialog.FileName = FileName
        OpenFileDialog.Multiselect = False
        OpenFileDialog.CheckFileExists = True
        OpenFileDialog.InitialDirectory = GetPath() & "\Data"
        ' Cancelling the dialog leaves both the settings object and the controls unchanged.
        If OpenFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            FileName = OpenFileDialog.FileName
            ' Existence is checked again after the dialog returns. If the file is gone, nothing is
            ' loaded and no message is shown.
            If File.Exists(FileName) Then
                Lines = ReadFile(FileName)
                ' Strings must be assigned before MillingSetToBoxs runs, otherwise the controls
                ' would be refreshed from the old settings.
                _MyMillingSet.Strings = Lines
                MillingSetToBoxs()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads Data\Manufacture.mst without asking the user, using the same order as
    ''' ReadSetData_Click: first Strings, then MillingSetToBoxs. If the file is absent, the click
    ''' does nothing.
    ''' </summary>
    Private Sub ReadDefaul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadDefaul.Click
        Dim FileName As String = GetPath() & "\Data\Manufacture.mst"
        If File.Exists(FileName) Then
            Dim Lines As System.Collections.ArrayList = ReadFile(FileName)
            _MyMillingSet.Strings = Lines
            MillingSetToBoxs()
        End If
    End Sub
End Class
