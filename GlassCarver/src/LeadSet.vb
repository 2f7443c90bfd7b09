''' <summary>
''' A dialog that edits the lead-in and lead-out settings held in the Lead member of an xMillingSet,
''' using one of two modes: fixed lengths or an in/out scale pair. The caller can assign
''' MyMillingSet before showing the form. If it doesn't, edits go to a fresh default object created
''' with the form. On load, every stored value is copied into the input controls and the mode radio
''' button is checked. OK writes back the mode and only the fields belonging to it, while Cancel
''' writes nothing. Preset pictures fill the scale pair, and the radio handlers enable the panel
''' that matches the chosen mode.
''' </summary>
Public Class LeadSet


    ''' <summary>
    ''' Only the active mode's four values are copied back. The other mode's fields keep their
    ''' earlier values, so they reappear if the user switches modes next time.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If LeadLenSel.Checked Then
            _MyMillingSet.Lead.MyType = LeadType.Length
            _MyMillingSet.Lead.LeadInLen = LeadInLen.MyValue
            _MyMillingSet.Lead.LeadOutLen = LeadOutLen.MyValue
            _MyMillingSet.Lead.ArcStartLeadInLen = ArcStartLeadInLen.MyValue
            _MyMillingSet.Lead.ArcEndLeadOutLen = ArcEndLeadOutLen.MyValue
        Else
            _MyMillingSet.Lead.MyType = LeadType.Sacle
            _MyMillingSet.Lead.LeadInSac = LeadInSca.MyValue
            _MyMillingSet.Lead.LeadOutSac = LeadOutSca.MyValue
            _MyMillingSet.Lead.ArcStartLeadIn = ArcStartLeadIn.MyValue
            _MyMillingSet.Lead.ArcEndLeadOut = ArcEndLeadOut.MyValue
        End If
        ' A caller using ShowDialog reads this result to tell accepted edits from a cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Values for both modes are loaded whatever the current type is, so the inactive panel still
    ''' shows its last settings.
    ''' </summary>
    Private Sub LeadSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        LeadInLen.MyValue = _MyMillingSet.Lead.LeadInLen
        LeadOutLen.MyValue = _MyMillingSet.Lead.LeadOutLen
        LeadInSca.MyValue = _MyMillingSet.Lead.LeadInSac
        LeadOutSca.MyValue = _MyMillingSet.Lead.LeadOutSac
        ArcStartLeadIn.MyValue = _MyMillingSet.Lead.ArcStartLeadIn
        ArcEndLeadOut.MyValue = _MyMillingSet.Lead.ArcEndLeadOut
        ArcStartLeadInLen.MyValue = _MyMillingSet.Lead.ArcStartLeadInLen
        ArcEndLeadOutLen.MyValue = _MyMillingSet.Lead.ArcEndLeadOutLen
        ' Any type other than Length is shown as scale mode. Checking a radio button fires its
        ' CheckedChanged handler, which sets the panels' enabled state.
        If (_MyMillingSet.Lead.MyType = LeadType.Length) Then
            LeadLenSel.Checked = True
        Else
            LeadScaleSel.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Captions come from MyLanguage by three-part keys. The arc labels reuse keys 20 and 21 for
    ''' both the length and scale controls, so the two modes show the same wording.
    ''' </summary>
    Private Sub SetLanguage()
        Text = MyLanguage.GetString(8, 0, 0)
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
    End Sub

    ''' <summary>
    ''' Starts as a new instance, so Load and OK have an object to read and write even if the
    ''' property is never set.
    ''' </summary>
    Private _MyMillingSet As xMillingSet = New xMillingSet()
    Public Property MyMillingSet() As xMillingSet
        Get
            Return _MyMillingSet
        End Get
        Set(ByVal value As xMillingSet)
            _MyMillingSet = value
        End Set
    End Property



    ''' <summary>
    ''' Each preset picture puts the numbers from its name into the in/out scale pair; for example,
    ''' Pic3367 gives 33 in and 67 out. Presets change only the controls, and nothing is stored
    ''' until OK.
    ''' </summary>
    Private Sub Pic3367_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3367.Click
        LeadInSca.MyValue = 33
        LeadOutSca.MyValue = 67
    End Sub

    Private Sub Pic5050_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic5050.Click
        LeadInSca.MyValue = 50
        LeadOutSca.MyValue = 50
    End Sub

    Private Sub Pic3030_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3030.Click
        LeadInSca.MyValue = 30
        LeadOutSca.MyValue = 30
    End Sub

    Private Sub Pic1010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1010.Click
        LeadInSca.MyValue = 10
        LeadOutSca.MyValue = 10
    End Sub

    Private Sub Pic3070_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic3070.Click
        LeadInSca.MyValue = 30
        LeadOutSca.MyValue = 70
    End Sub

    Private Sub Pic1090_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1090.Click
        LeadInSca.MyValue = 10
        LeadOutSca.MyValue = 90
    End Sub

    Private Sub Pic9010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic9010.Click
        LeadInSca.MyValue = 90
        LeadOutSca.MyValue = 10
    End Sub

    ''' <summary>
    ''' Both radio handlers set the same two panels from opposite sides. Whichever one fires leaves
    ''' exactly one of TableLayoutPanel8 and TableLayoutPanel9 enabled.
    ''' </summary>
    Private Sub LeadLenSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeadLenSel.CheckedChanged
        TableLayoutPanel8.Enabled = LeadLenSel.Checked
        TableLayoutPanel9.Enabled = Not LeadLenSel.Checked
    End Sub

    Private Sub LeadScaleSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeadScaleSel.CheckedChanged
        TableLayoutPanel8.Enabled = Not LeadScaleSel.Checked
        TableLayoutPanel9.Enabled = LeadScaleSel.Checked
    End Sub


End Class
