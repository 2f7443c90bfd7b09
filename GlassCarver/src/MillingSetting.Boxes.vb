' Copies milling parameters between the dialog's input boxes and the shared _MyMillingSet object
' in both directions. On Load, SetLanguage runs first and then MillingSetToBoxs fills the boxes
' from the stored settings. OK runs BoxsToMillingSet to write the boxes back before closing with
' DialogResult OK. Cancel closes without writing the boxes back. Closed-shape values are shown as
' percentages but stored as fractions, so the two copy methods scale them in opposite directions.
Partial Public Class MillingSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the lead fields of the chosen lead mode are written, so the stored values of the other
    ''' mode are kept as they were.
    ''' </summary>
    Private Sub BoxsToMillingSet()
        With _MyMillingSet
            .MyTool = ToolsBox1.NowTool
            .MillingDeep = MillingDeep.MyValue
            .Speed = Speed.MyValue
            .LowToolSpeed = LowSpeed.MyValue
            .UpToolSpeed = UpSpeed.MyValue
            .SpaceSpeed = SpaceSpeed.MyValue
            .SpaceHeight = SpaceHeight.MyValue
            ' Length mode writes the four length fields; any other state writes the four scale
            ' fields instead.
            If LeadLenSel.Checked = True Then
                .Lead.MyType = LeadType.Length
                .Lead.LeadInLen = LeadInLen.MyValue
                .Lead.LeadOutLen = LeadOutLen.MyValue
                .Lead.ArcStartLeadInLen = ArcStartLeadInLen.MyValue
                .Lead.ArcEndLeadOutLen = ArcEndLeadOutLen.MyValue
            Else
                .Lead.MyType = LeadType.Sacle
                .Lead.LeadInSac = LeadInSca.MyValue
                .Lead.LeadOutSac = LeadOutSca.MyValue
                .Lead.ArcStartLeadIn = ArcStartLeadIn.MyValue
                .Lead.ArcEndLeadOut = ArcEndLeadOut.MyValue
            End If
            ' Each step box feeds the band named by its upper bound, for example StepR20_30 goes
            ' to Less30. The last box of each group goes to Other.
            .ArcStep.Less20 = StepR0_20.MyValue
            .ArcStep.Less30 = StepR20_30.MyValue
            .ArcStep.Less50 = StepR30_50.MyValue
            .ArcStep.Less100 = StepR50_100.MyValue
            .ArcStep.Less200 = StepR100_200.MyValue
            .ArcStep.Less500 = StepR200_500.MyValue
            .ArcStep.Other = StepR500.MyValue
            .LineStep.Less30 = StepL0_30.MyValue
            .LineStep.Less50 = StepL30_50.MyValue
            .LineStep.Less70 = StepL50_70.MyValue
            .LineStep.Other = StepL70.MyValue
            ' The boxes hold percentages, so 15 in C0_20 is stored as 0.15. MillingSetToBoxs
            ' multiplies by 100, so a round trip returns 15 up to floating-point rounding.
            .CloseShapeRelen.Less20 = C0_20.MyValue / 100
            .CloseShapeRelen.Less30 = C20_30.MyValue / 100
            .CloseShapeRelen.Less40 = C30_40.MyValue / 100
            .CloseShapeRelen.Less50 = C40_50.MyValue / 100
            .CloseShapeRelen.Less80 = C50_80.MyValue / 100
            .CloseShapeRelen.Less120 = C80_120.MyValue / 100
            .CloseShapeRelen.Less200 = C120_200.MyValue / 100
            .CloseShapeRelen.Less300 = C200_300.MyValue / 100
            .CloseShapeRelen.Less500 = C300_500.MyValue / 100
            .CloseShapeRelen.Other = C500.MyValue / 100
            .BallRadius = RadiusOfBall.MyValue
            .StartLen = StartLen.MyValue
            .EndLen = EndLen.MyValue
        End With
    End Sub

    Private Sub MillingSetToBoxs()
        ' The tool and depth are copied to locals first because the tool-selection steps below can
        ' overwrite the depth held in _MyMillingSet.
        Dim LoadedTool As xTool = _MyMillingSet.MyTool
        Dim LoadedDeep As Double = _MyMillingSet.MillingDeep
        ' The selection is reset to index 0 before NowTool is assigned, so the loaded tool is the
        ' last one applied.
        ToolsBox1.SelectedIndex = 0
        ToolsBox1.NowTool = LoadedTool
        ' The handler is called directly with Nothing for sender and e, so it must not rely on
        ' either argument. It runs after NowTool is assigned, so it sees the loaded tool. It sets
        ' the tool's normal depth, so the stored depth is put back after it.
        ToolsBox1_SelectedIndexChanged(Nothing, Nothing)
        _MyMillingSet.MillingDeep = LoadedDeep
        MillingDeep.MyValue = _MyMillingSet.MillingDeep
        Speed.MyValue = _MyMillingSet.Speed
        LowSpeed.MyValue = _MyMillingSet.LowToolSpeed
        UpSpeed.MyValue = _MyMillingSet.UpToolSpeed
        SpaceSpeed.MyValue = _MyMillingSet.SpaceSpeed
        SpaceHeight.MyValue = _MyMillingSet.SpaceHeight
        ' Both the length and the scale lead fields are loaded whatever the mode, so switching the
        ' option buttons shows the stored values of the other mode.
        LeadInLen.MyValue = _MyMillingSet.Lead.LeadInLen
        LeadOutLen.MyValue = _MyMillingSet.Lead.LeadOutLen
        LeadInSca.MyValue = _MyMillingSet.Lead.LeadInSac
        LeadOutSca.MyValue = _MyMillingSet.Lead.LeadOutSac
        ArcStartLeadIn.MyValue = _MyMillingSet.Lead.ArcStartLeadIn
        ArcEndLeadOut.MyValue = _MyMillingSet.Lead.ArcEndLeadOut
        ArcStartLeadInLen.MyValue = _MyMillingSet.Lead.ArcStartLeadInLen
        ArcEndLeadOutLen.MyValue = _MyMillingSet.Lead.ArcEndLeadOutLen
        ' Any lead type other than Length checks the scale option.
        If _MyMillingSet.Lead.MyType = LeadType.Length Then
            LeadLenSel.Checked = True
        Else
            LeadScaleSel.Checked = True
        End If
        RadiusOfBall.MyValue = _MyMillingSet.BallRadius
        StepR0_20.MyValue = _MyMillingSet.ArcStep.Less20
        StepR20_30.MyValue = _MyMillingSet.ArcStep.Less30
        StepR30_50.MyValue = _MyMillingSet.ArcStep.Less50
        StepR50_100.MyValue = _MyMillingSet.ArcStep.Less100
        StepR100_200.MyValue = _MyMillingSet.ArcStep.Less200
        StepR200_500.MyValue = _MyMillingSet.ArcStep.Less500
        StepR500.MyValue = _MyMillingSet.ArcStep.Other
        StepL0_30.MyValue = _MyMillingSet.LineStep.Less30
        StepL30_50.MyValue = _MyMillingSet.LineStep.Less50
        StepL50_70.MyValue = _MyMillingSet.LineStep.Less70
        StepL70.MyValue = _MyMillingSet.LineStep.Other
        ' This reverses the division in BoxsToMillingSet, so a stored 0.15 is shown as 15.
        C0_20.MyValue = _MyMillingSet.CloseShapeRelen.Less20 * 100
        C20_30.MyValue = _MyMillingSet.CloseShapeRelen.Less30 * 100
        C30_40.MyValue = _MyMillingSet.CloseShapeRelen.Less40 * 100
        C40_50.MyValue = _MyMillingSet.CloseShapeRelen.Less50 * 100
        C50_80.MyValue = _MyMillingSet.CloseShapeRelen.Less80 * 100
        C80_120.MyValue = _MyMillingSet.CloseShapeRelen.Less120 * 100
        C120_200.MyValue = _MyMillingSet.CloseShapeRelen.Less200 * 100
        C200_300.MyValue = _MyMillingSet.CloseShapeRelen.Less300 * 100
        C300_500.MyValue = _MyMillingSet.CloseShapeRelen.Less500 * 100
        C500.MyValue = _MyMillingSet.CloseShapeRelen.Other * 100
        StartLen.MyValue = _MyMillingSet.StartLen
        EndLen.MyValue = _MyMillingSet.EndLen
    End Sub
    ''' <summary>
    ''' The boxes are written into _MyMillingSet before closing, so a caller that reads it after
    ''' DialogResult OK sees the edits.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        BoxsToMillingSet()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The boxes are not copied back, so edits made in the dialog are discarded.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' SetLanguage runs before the values are loaded into the boxes.
    ''' </summary>
    Private Sub MillingSetting1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        MillingSetToBoxs()
    End Sub


End Class
