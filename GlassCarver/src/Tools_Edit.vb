' Lets the operator edit twenty cutter slots held in the shared Tools collection, where on-screen
' slot Tn maps to Tools(n-1). Load copies each slot's material, diameter, width and offset into
' its controls. The handlers then write changes straight back into Tools while the operator works,
' so Tools carries the edits rather than a separate draft. Choosing EmeryMaterial.金钢轮 opens a
' modal cutter picker through the slot's Sel handler, which replaces the whole Tools entry and
' locks that slot's size boxes. Apply and OK persist Tools with WriteTools, and Cancel reloads
' Tools with ReadTools to drop edits made since the last write.
Partial Public Class Tools_Edit
    Inherits System.Windows.Forms.Form

#Region "事件"
    ''' <summary>
    ''' Saving goes through Apply_Click rather than calling WriteTools directly, so Apply and OK
    ''' always write the same thing. The file is written before the dialog result is set, so a
    ''' caller that sees OK can rely on the file already matching Tools. If WriteTools throws, the
    ''' lines below are not reached and the form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Apply_Click(Nothing, Nothing)

        ' Setting DialogResult ends the modal loop when the form was opened with ShowDialog. Close
        ' is called as well, so the form also closes if it was opened with Show.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The handlers on this form change Tools entries in place as the operator edits. Cancel
        ' therefore reads Tools back from the tool file, as it was last written.
        ReadTools("")
        ' Edits saved earlier with Apply survive a later Cancel, because ReadTools reloads what
        ' Apply wrote. The Cancel result lets the caller tell this path apart from OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Apply keeps the dialog open and leaves Tools unchanged after the write, so further edits
    ''' continue from the saved state. OK_Button_Click calls this handler with Nothing arguments, so
    ''' it must not use sender or e.
    ''' </summary>
    Private Sub Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply.Click
        '进行软件启动文件的写入
        WriteTools("")
    End Sub

    ''' <summary>
    ''' SetLanguage runs first, so the labels are translated before any slot values appear. The body
    ''' then fills slots T1 through T20 from Tools(0) through Tools(19). Tools must therefore hold
    ''' at least twenty entries before the form loads, or the first missing index throws and loading
    ''' fails. Only material, diameter, width and offset are shown. Other xTool fields are left in
    ''' Tools as they are, except when a Sel handler replaces the whole entry.
    ''' </summary>
    Private Sub Tools_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()

        '分配第一组金刚片的初值
        T1MaterialBox.MyMaterial = Tools(0).Material
        T1Diameter.MyValue = Tools(0).Diameter
        T1Width.MyValue = Tools(0).Width
        ' The offset box stays enabled for every material, and a picked cutter never changes the
        ' offset because the Sel handlers carry it over.
        T1Offset.MyValue = Tools(0).Offset_Dis
        ' The size boxes are locked when the slot already holds EmeryMaterial.金钢轮, because for
        ' that material diameter and width come only from a cutter picked in the Sel dialog. The
        ' material handlers apply the same rule, so the form opens in the state those handlers
        ' would have left it in.
        T1Diameter.Enabled = Tools(0).Material <> EmeryMaterial.金钢轮
        T1Width.Enabled = Tools(0).Material <> EmeryMaterial.金钢轮

        '分配第二组金刚片的初值
        T2MaterialBox.MyMaterial = Tools(1).Material
        T2Diameter.MyValue = Tools(1).Diameter
        T2Width.MyValue = Tools(1).Width
        T2Offset.MyValue = Tools(1).Offset_Dis
        T2Diameter.Enabled = Tools(1).Material <> EmeryMaterial.金钢轮
        T2Width.Enabled = Tools(1).Material <> EmeryMaterial.金钢轮

        '分配第三组金刚片的初值
        T3MaterialBox.MyMaterial = Tools(2).Material
        T3Diameter.MyValue = Tools(2).Diameter
        T3Width.MyValue = Tools(2).Width
        T3Offset.MyValue = Tools(2).Offset_Dis
        T3Diameter.Enabled = Tools(2).Material <> EmeryMaterial.金钢轮
        T3Width.Enabled = Tools(2).Material <> EmeryMaterial.金钢轮

        '分配第四组金刚片的初值
        T4MaterialBox.MyMaterial = Tools(3).Material
        T4Diameter.MyValue = Tools(3).Diameter
        T4Width.MyValue = Tools(3).Width
        T4Offset.MyValue = Tools(3).Offset_Dis
        T4Diameter.Enabled = Tools(3).Material <> EmeryMaterial.金钢轮
        T4Width.Enabled = Tools(3).Material <> EmeryMaterial.金钢轮

        '分配第五组金刚片的初值
        T5MaterialBox.MyMaterial = Tools(4).Material
        T5Diameter.MyValue = Tools(4).Diameter
        T5Width.MyValue = Tools(4).Width
        T5Offset.MyValue = Tools(4).Offset_Dis
        T5Diameter.Enabled = Tools(4).Material <> EmeryMaterial.金钢轮
        T5Width.Enabled = Tools(4).Material <> EmeryMaterial.金钢轮

        '分配第六组金刚片的初值
        T6MaterialBox.MyMaterial = Tools(5).Material
        T6Diameter.MyValue = Tools(5).Diameter
        T6Width.MyValue = Tools(5).Width
        T6Offset.MyValue = Tools(5).Offset_Dis
        T6Diameter.Enabled = Tools(5).Material <> EmeryMaterial.金钢轮
        T6Width.Enabled = Tools(5).Material <> EmeryMaterial.金钢轮

        '分配第七组金刚片的初值
        T7MaterialBox.MyMaterial = Tools(6).Material
        T7Diameter.MyValue = Tools(6).Diameter
        T7Width.MyValue = Tools(6).Width
        T7Offset.MyValue = Tools(6).Offset_Dis
        T7Diameter.Enabled = Tools(6).Material <> EmeryMaterial.金钢轮
        T7Width.Enabled = Tools(6).Material <> EmeryMaterial.金钢轮

        '分配第八组金刚片的初值
        T8MaterialBox.MyMaterial = Tools(7).Material
        T8Diameter.MyValue = Tools(7).Diameter
        T8Width.MyValue = Tools(7).Width
        T8Offset.MyValue = Tools(7).Offset_Dis
        T8Diameter.Enabled = Tools(7).Material <> EmeryMaterial.金钢轮
        T8Width.Enabled = Tools(7).Material <> EmeryMaterial.金钢轮

        '分配第九组金刚片的初值
        T9MaterialBox.MyMaterial = Tools(8).Material
        T9Diameter.MyValue = Tools(8).Diameter
        T9Width.MyValue = Tools(8).Width
        T9Offset.MyValue = Tools(8).Offset_Dis
        T9Diameter.Enabled = Tools(8).Material <> EmeryMaterial.金钢轮
        T9Width.Enabled = Tools(8).Material <> EmeryMaterial.金钢轮

        '分配第十组金刚片的初值
        T10MaterialBox.MyMaterial = Tools(9).Material
        T10Diameter.MyValue = Tools(9).Diameter
        T10Width.MyValue = Tools(9).Width
        T10Offset.MyValue = Tools(9).Offset_Dis
        T10Diameter.Enabled = Tools(9).Material <> EmeryMaterial.金钢轮
        T10Width.Enabled = Tools(9).Material <> EmeryMaterial.金钢轮

        '分配第十一组金刚片的初值
        T11MaterialBox.MyMaterial = Tools(10).Material
        ' Slots T11 through T20 load the same way as T1 through T10, and each slot's size boxes
        ' are locked or unlocked from that slot's own material alone.
        T11Diameter.MyValue = Tools(10).Diameter
        T11Width.MyValue = Tools(10).Width
        T11Offset.MyValue = Tools(10).Offset_Dis
        T11Diameter.Enabled = Tools(10).Material <> EmeryMaterial.金钢轮
        T11Width.Enabled = Tools(10).Material <> EmeryMaterial.金钢轮

        '分配第十二组金刚片的初值
        T12MaterialBox.MyMaterial = Tools(11).Material
        T12Diameter.MyValue = Tools(11).Diameter
        T12Width.MyValue = Tools(11).Width
        T12Offset.MyValue = Tools(11).Offset_Dis
        T12Diameter.Enabled = Tools(11).Material <> EmeryMaterial.金钢轮
        T12Width.Enabled = Tools(11).Material <> EmeryMaterial.金钢轮

        '分配第十三组金刚片的初值
        T13MaterialBox.MyMaterial = Tools(12).Material
        T13Diameter.MyValue = Tools(12).Diameter
        T13Width.MyValue = Tools(12).Width
        T13Offset.MyValue = Tools(12).Offset_Dis
        T13Diameter.Enabled = Tools(12).Material <> EmeryMaterial.金钢轮
        T13Width.Enabled = Tools(12).Material <> EmeryMaterial.金钢轮

        '分配第十四组金刚片的初值
        T14MaterialBox.MyMaterial = Tools(13).Material
        T14Diameter.MyValue = Tools(13).Diameter
        T14Width.MyValue = Tools(13).Width
        T14Offset.MyValue = Tools(13).Offset_Dis
        T14Diameter.Enabled = Tools(13).Material <> EmeryMaterial.金钢轮
        T14Width.Enabled = Tools(13).Material <> EmeryMaterial.金钢轮

        '分配第十五组金刚片的初值
        T15MaterialBox.MyMaterial = Tools(14).Material
        T15Diameter.MyValue = Tools(14).Diameter
        T15Width.MyValue = Tools(14).Width
        T15Offset.MyValue = Tools(14).Offset_Dis
        T15Diameter.Enabled = Tools(14).Material <> EmeryMaterial.金钢轮
        T15Width.Enabled = Tools(14).Material <> EmeryMaterial.金钢轮

        '分配第十六组金刚片的初值
        T16MaterialBox.MyMaterial = Tools(15).Material
        T16Diameter.MyValue = Tools(15).Diameter
        T16Width.MyValue = Tools(15).Width
        T16Offset.MyValue = Tools(15).Offset_Dis
        T16Diameter.Enabled = Tools(15).Material <> EmeryMaterial.金钢轮
        T16Width.Enabled = Tools(15).Material <> EmeryMaterial.金钢轮

        '分配第十七组金刚片的初值
        T17MaterialBox.MyMaterial = Tools(16).Material
        T17Diameter.MyValue = Tools(16).Diameter
        T17Width.MyValue = Tools(16).Width
        T17Offset.MyValue = Tools(16).Offset_Dis
        T17Diameter.Enabled = Tools(16).Material <> EmeryMaterial.金钢轮
        T17Width.Enabled = Tools(16).Material <> EmeryMaterial.金钢轮

        '分配第十八组金刚片的初值
        T18MaterialBox.MyMaterial = Tools(17).Material
        T18Diameter.MyValue = Tools(17).Diameter
        T18Width.MyValue = Tools(17).Width
        T18Offset.MyValue = Tools(17).Offset_Dis
        T18Diameter.Enabled = Tools(17).Material <> EmeryMaterial.金钢轮
        T18Width.Enabled = Tools(17).Material <> EmeryMaterial.金钢轮

        '分配第十九组金刚片的初值
        T19MaterialBox.MyMaterial = Tools(18).Material
        T19Diameter.MyValue = Tools(18).Diameter
        T19Width.MyValue = Tools(18).Width
        T19Offset.MyValue = Tools(18).Offset_Dis
        T19Diameter.Enabled = Tools(18).Material <> EmeryMaterial.金钢轮
        T19Width.Enabled = Tools(18).Material <> EmeryMaterial.金钢轮

        '分配第二十组金刚片的初值
        T20MaterialBox.MyMaterial = Tools(19).Material
        ' The last slot, T20, reads Tools(19).
        T20Diameter.MyValue = Tools(19).Diameter
        T20Width.MyValue = Tools(19).Width
        T20Offset.MyValue = Tools(19).Offset_Dis
        T20Diameter.Enabled = Tools(19).Material <> EmeryMaterial.金钢轮
        T20Width.Enabled = Tools(19).Material <> EmeryMaterial.金钢轮
    End Sub

    ''' <summary>
    ''' Every caption comes from MyLanguage.GetString with three numeric indices, and the first
    ''' index is 3 for each string on this form. Because this runs from Load, the captions reflect
    ''' the language that is current when the form opens.
    ''' </summary>
    Private Sub SetLanguage()
        Me.Text = MyLanguage.GetString(3, 0, 0)

        EmeryNoStr.Text = MyLanguage.GetString(3, 1, 0)
        MaterialStr.Text = MyLanguage.GetString(3, 1, 1)
        DiameterStr.Text = MyLanguage.GetString(3, 1, 2)
        WidthStr.Text = MyLanguage.GetString(3, 1, 3)
        SelectEmeryCutter.Text = MyLanguage.GetString(3, 1, 4)
        OffsetStr.Text = MyLanguage.GetString(3, 1, 5)

        ' The second set of header labels, with the suffix 1, gets exactly the same indices as the
        ' first set. A change to one caption index must therefore be repeated on both lines to
        ' keep the two sets alike.
        EmeryNoStr1.Text = MyLanguage.GetString(3, 1, 0)
        MaterialStr1.Text = MyLanguage.GetString(3, 1, 1)
        DiameterStr1.Text = MyLanguage.GetString(3, 1, 2)
        WidthStr1.Text = MyLanguage.GetString(3, 1, 3)
        SelectEmeryCutter1.Text = MyLanguage.GetString(3, 1, 4)
        OffsetStr1.Text = MyLanguage.GetString(3, 1, 5)

        ' The three buttons take their second index from 3, while the header labels above use 1
        ' for the second index.
        Apply.Text = MyLanguage.GetString(3, 3, 1)
        OK_Button.Text = MyLanguage.GetString(3, 3, 2)
        Cancel_Button.Text = MyLanguage.GetString(3, 3, 3)
    End Sub

    '改变第一组金刚片，查看是否改变金刚片材质
    Private Sub T1MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1MaterialBox.SelectedIndexChanged
        ' Comparing against Tools(0).Material makes the handler act only on a real change.
        ' Reselecting the same material does not reopen the picker, and neither does an event
        ' raised while Load assigns MyMaterial, because Load has already made the two values
        ' equal. The material is written to Tools(0) before T1Sel_Click runs, and this order is
        ' required. T1Sel_Click copies Tools(0).Material into the replacement entry, so storing it
        ' first is what lets the new xTool keep EmeryMaterial.金钢轮.
        If Tools(0).Material <> T1MaterialBox.MyMaterial Then
            Tools(0).Material = T1MaterialBox.MyMaterial
            If Tools(0).Material = EmeryMaterial.金钢轮 Then
                ' If the operator closes the picker without OK, Tools(0) keeps its previous
                ' diameter and width but now has material EmeryMaterial.金钢轮. The boxes below are
                ' then locked showing those earlier values.
                T1Sel_Click(Nothing, Nothing)
                T1Diameter.Enabled = False
                T1Width.Enabled = False
            Else
                ' Switching away from EmeryMaterial.金钢轮 unlocks the boxes. The diameter and width
                ' of the picked cutter stay in Tools(0) and on screen until the operator edits
                ' them.
                T1Diameter.Enabled = True
                T1Width.Enabled = True
            End If
        End If
    End Sub

    '改变第二组金刚片，查看是否改变金刚片材质
    Private Sub T2MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2MaterialBox.SelectedIndexChanged
        ' Example: Tools(1) holds another material and the operator selects EmeryMaterial.金钢轮. The
        ' test passes and Tools(1).Material becomes 金钢轮. T2Sel_Click then replaces Tools(1) with
        ' the picked cutter, carrying 金钢轮 and the old offset. T2Diameter and T2Width end up
        ' disabled, showing the cutter's sizes.
        If Tools(1).Material <> T2MaterialBox.MyMaterial Then
            Tools(1).Material = T2MaterialBox.MyMaterial
            If Tools(1).Material = EmeryMaterial.金钢轮 Then
                ' The picker is modal, so this event handler does not return until the operator
                ' closes it. The Enabled changes below happen only after that.
                T2Sel_Click(Nothing, Nothing)
                T2Diameter.Enabled = False
                T2Width.Enabled = False
            Else
                T2Diameter.Enabled = True
                T2Width.Enabled = True
            End If
        End If
    End Sub

    '改变第三组金刚片，查看是否改变金刚片材质
    Private Sub T3MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3MaterialBox.SelectedIndexChanged
        ' Selecting the material Tools(2) already has changes nothing: no picker opens and the
        ' Enabled state of T3Diameter and T3Width stays as it was.
        If Tools(2).Material <> T3MaterialBox.MyMaterial Then
            Tools(2).Material = T3MaterialBox.MyMaterial
            If Tools(2).Material = EmeryMaterial.金钢轮 Then
                T3Sel_Click(Nothing, Nothing)
                T3Diameter.Enabled = False
                T3Width.Enabled = False
            Else
                T3Diameter.Enabled = True
                T3Width.Enabled = True
            End If
        End If
    End Sub

    '改变第四组金刚片，查看是否改变金刚片材质
    Private Sub T4MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4MaterialBox.SelectedIndexChanged
        ' The slot index is fixed at 3 in every line of this handler, and it must stay paired with
        ' T4Sel_Click, which reads and replaces the same Tools(3).
        If Tools(3).Material <> T4MaterialBox.MyMaterial Then
            Tools(3).Material = T4MaterialBox.MyMaterial
            If Tools(3).Material = EmeryMaterial.金钢轮 Then
                T4Sel_Click(Nothing, Nothing)
                T4Diameter.Enabled = False
                T4Width.Enabled = False
            Else
                T4Diameter.Enabled = True
                T4Width.Enabled = True
            End If
        End If
    End Sub

    '改变第五组金刚片，查看是否改变金刚片材质
    Private Sub T5MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5MaterialBox.SelectedIndexChanged
        ' Moving between two materials that are both not EmeryMaterial.金钢轮 only updates
        ' Tools(4).Material and re-enables the size boxes. The diameter and width stay as they
        ' are.
        If Tools(4).Material <> T5MaterialBox.MyMaterial Then
            Tools(4).Material = T5MaterialBox.MyMaterial
            If Tools(4).Material = EmeryMaterial.金钢轮 Then
                T5Sel_Click(Nothing, Nothing)
                T5Diameter.Enabled = False
                T5Width.Enabled = False
            Else
                T5Diameter.Enabled = True
                T5Width.Enabled = True
            End If
        End If
    End Sub

    '改变第六组金刚片，查看是否改变金刚片材质
    Private Sub T6MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6MaterialBox.SelectedIndexChanged
        If Tools(5).Material <> T6MaterialBox.MyMaterial Then
            Tools(5).Material = T6MaterialBox.MyMaterial
            If Tools(5).Material = EmeryMaterial.金钢轮 Then
                T6Sel_Click(Nothing, Nothing)
                T6Diameter.Enabled = False
                T6Width.Enabled = False
            Else
                T6Diameter.Enabled = True
                T6Width.Enabled = True
            End If
        End If
    End Sub

    '改变第七组金刚片，查看是否改变金刚片材质
    Private Sub T7MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7MaterialBox.SelectedIndexChanged
        ' Unlike slot 1, the picker for slot 7 is reached through T7Sel_Click, which reads
        ' Tools(6).Material. That value was just stored above, so the replacement keeps
        ' EmeryMaterial.金钢轮.
        If Tools(6).Material <> T7MaterialBox.MyMaterial Then
            Tools(6).Material = T7MaterialBox.MyMaterial
            If Tools(6).Material = EmeryMaterial.金钢轮 Then
                T7Sel_Click(Nothing, Nothing)
                T7Diameter.Enabled = False
                T7Width.Enabled = False
            Else
                T7Diameter.Enabled = True
                T7Width.Enabled = True
            End If
        End If
    End Sub

    '改变第八组金刚片，查看是否改变金刚片材质
    Private Sub T8MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8MaterialBox.SelectedIndexChanged
        If Tools(7).Material <> T8MaterialBox.MyMaterial Then
            Tools(7).Material = T8MaterialBox.MyMaterial
            If Tools(7).Material = EmeryMaterial.金钢轮 Then
                T8Sel_Click(Nothing, Nothing)
                T8Diameter.Enabled = False
                T8Width.Enabled = False
            Else
                T8Diameter.Enabled = True
                T8Width.Enabled = True
            End If
        End If
    End Sub

    '改变第九组金刚片，查看是否改变金刚片材质
    Private Sub T9MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9MaterialBox.SelectedIndexChanged
        If Tools(8).Material <> T9MaterialBox.MyMaterial Then
            Tools(8).Material = T9MaterialBox.MyMaterial
            If Tools(8).Material = EmeryMaterial.金钢轮 Then
                T9Sel_Click(Nothing, Nothing)
                T9Diameter.Enabled = False
                T9Width.Enabled = False
            Else
                T9Diameter.Enabled = True
                T9Width.Enabled = True
            End If
        End If
    End Sub

    '改变第十组金刚片，查看是否改变金刚片材质
    Private Sub T10MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10MaterialBox.SelectedIndexChanged
        ' Tools(9) is the highest slot reached by the material handlers of the first ten slots.
        If Tools(9).Material <> T10MaterialBox.MyMaterial Then
            Tools(9).Material = T10MaterialBox.MyMaterial
            If Tools(9).Material = EmeryMaterial.金钢轮 Then
                T10Sel_Click(Nothing, Nothing)
                T10Diameter.Enabled = False
                T10Width.Enabled = False
            Else
                T10Diameter.Enabled = True
                T10Width.Enabled = True
            End If
        End If
    End Sub

    '第一组金刚片选择
    Private Sub T1Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Sel.Click
        ' Both the Sel button and the material handler use this path. When it is called from the
        ' handler the arguments are Nothing, so nothing here may rely on sender or e.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The whole entry is replaced by a new xTool built from the chosen cutter. Material
            ' and offset are carried over from the old entry, and every other field comes from the
            ' new xTool.
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            _Tool.Material = Tools(0).Material
            _Tool.Offset_Dis = Tools(0).Offset_Dis
            Tools(0) = _Tool

            ' The size boxes are refreshed from Tools(0) so that display and data agree. The
            ' offset box already shows the offset carried over.
            T1Diameter.MyValue = Tools(0).Diameter
            T1Width.MyValue = Tools(0).Width
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so the picker is disposed
        ' here explicitly. NowEmeryCutter is read above, before this call, while the picker still
        ' exists.
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第二组金刚片选择
    Private Sub T2Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Sel.Click
        ' Example: slot 2 holds material m and offset d. After the operator confirms a cutter,
        ' Tools(1) is a fresh xTool with that cutter's diameter and width but material m and
        ' offset d, and T2Diameter and T2Width are refreshed to match.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            _Tool.Material = Tools(1).Material
            _Tool.Offset_Dis = Tools(1).Offset_Dis
            Tools(1) = _Tool

            T2Diameter.MyValue = Tools(1).Diameter
            T2Width.MyValue = Tools(1).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第三组金刚片选择
    Private Sub T3Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Sel.Click
        ' If the picker closes with any result other than OK, Tools(2) and the boxes stay as they
        ' were and only the picker is disposed.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(2).Material
            _Tool.Offset_Dis = Tools(2).Offset_Dis
            Tools(2) = _Tool

            T3Diameter.MyValue = Tools(2).Diameter
            T3Width.MyValue = Tools(2).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第四组金刚片选择
    Private Sub T4Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Sel.Click
        ' A new picker instance is created on every click, so nothing chosen in an earlier pick
        ' carries into this one through the form object.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(3).Material
            _Tool.Offset_Dis = Tools(3).Offset_Dis
            Tools(3) = _Tool

            T4Diameter.MyValue = Tools(3).Diameter
            T4Width.MyValue = Tools(3).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第五组金刚片选择
    Private Sub T5Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        ' The replacement entry is built only after the operator confirms. Until then Tools(4) is
        ' untouched, even though the picker is already open.
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(4).Material
            _Tool.Offset_Dis = Tools(4).Offset_Dis
            Tools(4) = _Tool

            T5Diameter.MyValue = Tools(4).Diameter
            T5Width.MyValue = Tools(4).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第六组金刚片选择
    Private Sub T6Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(5).Material
            _Tool.Offset_Dis = Tools(5).Offset_Dis
            Tools(5) = _Tool

            T6Diameter.MyValue = Tools(5).Diameter
            T6Width.MyValue = Tools(5).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第七组金刚片选择
    Private Sub T7Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        ' This handler does not touch the Enabled state of T7Diameter and T7Width. When it is
        ' reached from the button, the boxes keep whatever lock the current material set.
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(6).Material
            _Tool.Offset_Dis = Tools(6).Offset_Dis
            Tools(6) = _Tool

            T7Diameter.MyValue = Tools(6).Diameter
            T7Width.MyValue = Tools(6).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第八组金刚片选择
    Private Sub T8Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(7).Material
            _Tool.Offset_Dis = Tools(7).Offset_Dis
            Tools(7) = _Tool

            T8Diameter.MyValue = Tools(7).Diameter
            T8Width.MyValue = Tools(7).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第九组金刚片选择
    Private Sub T9Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        ' Only the Diameter and Width boxes are refreshed after the replacement, since material
        ' and offset were copied from the old entry and their controls already show them.
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(8).Material
            _Tool.Offset_Dis = Tools(8).Offset_Dis
            Tools(8) = _Tool

            T9Diameter.MyValue = Tools(8).Diameter
            T9Width.MyValue = Tools(8).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第十组金刚片选择
    Private Sub T10Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Sel.Click
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        ' The new entry is visible in Tools(9) as soon as it is assigned. It is written to the
        ' file only by a later Apply or OK, and a Cancel reloads the old entry.
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            ' This keeps the slot's own material and offset. Size comes from the new xTool.
            _Tool.Material = Tools(9).Material
            _Tool.Offset_Dis = Tools(9).Offset_Dis
            Tools(9) = _Tool

            T10Diameter.MyValue = Tools(9).Diameter
            T10Width.MyValue = Tools(9).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第一组金刚片直径修改
    Private Sub T1Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Diameter.LostFocus
        ' The diameter reaches Tools(0) only when the box loses focus, and whatever MyValue
        ' returns is stored without a check. While material EmeryMaterial.金钢轮 keeps the box
        ' disabled, the operator cannot focus it, so this handler cannot overwrite the picked
        ' cutter's diameter.
        Tools(0).Diameter = T1Diameter.MyValue
    End Sub

    Private Sub T1Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Diameter.SelectedIndexChanged
    End Sub

    '第二组金刚片直径修改
    Private Sub T2Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Diameter.LostFocus
        ' Example: the operator types a new diameter into T2Diameter and tabs away.
        ' Tools(1).Diameter takes that value at once, and it goes to the file on the next Apply or
        ' OK, or is dropped by Cancel.
        Tools(1).Diameter = T2Diameter.MyValue
    End Sub

    Private Sub T2Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Diameter.SelectedIndexChanged
    End Sub

    '第三组金刚片直径修改
    Private Sub T3Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Diameter.LostFocus
        Tools(2).Diameter = T3Diameter.MyValue
    End Sub

    Private Sub T3Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Diameter.SelectedIndexChanged
    End Sub

    '第四组金刚片直径修改
    Private Sub T4Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Diameter.LostFocus
        Tools(3).Diameter = T4Diameter.MyValue
    End Sub

    Private Sub T4Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Diameter.SelectedIndexChanged
    End Sub

    '第五组金刚片直径修改
    Private Sub T5Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Diameter.LostFocus
        ' Only Tools(4).Diameter changes here; material, width and offset of that slot are left as
        ' they are.
        Tools(4).Diameter = T5Diameter.MyValue
    End Sub

    Private Sub T5Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Diameter.SelectedIndexChanged
    End Sub

    '第六组金刚片直径修改
    Private Sub T6Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Diameter.LostFocus
        Tools(5).Diameter = T6Diameter.MyValue
    End Sub

    Private Sub T6Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Diameter.SelectedIndexChanged
    End Sub

    '第七组金刚片直径修改
    Private Sub T7Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Diameter.LostFocus
        Tools(6).Diameter = T7Diameter.MyValue
    End Sub

    Private Sub T7Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Diameter.SelectedIndexChanged
    End Sub

    '第八组金刚片直径修改
    Private Sub T8Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Diameter.LostFocus
        Tools(7).Diameter = T8Diameter.MyValue
    End Sub

    Private Sub T8Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Diameter.SelectedIndexChanged
    End Sub

    '第九组金刚片直径修改
    Private Sub T9Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Diameter.LostFocus
        Tools(8).Diameter = T9Diameter.MyValue
    End Sub

    Private Sub T9Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Diameter.SelectedIndexChanged
    End Sub

    '第十组金刚片直径修改
    Private Sub T10Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Diameter.LostFocus
        Tools(9).Diameter = T10Diameter.MyValue
    End Sub

    Private Sub T10Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Diameter.SelectedIndexChanged
    End Sub

    '第一组金刚片宽度修改
    Private Sub T1Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Width.LostFocus
        ' Width follows the same focus-out rule as diameter and writes only Tools(0).Width.
        ' Material, diameter and offset are left alone.
        Tools(0).Width = T1Width.MyValue
    End Sub

    Private Sub T1Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Width.SelectedIndexChanged
    End Sub

    '第二组金刚片宽度修改
    Private Sub T2Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Width.LostFocus
        ' The value stored is whatever T2Width.MyValue returns at the moment focus leaves, so any
        ' later typing without another focus change does not reach Tools(1).
        Tools(1).Width = T2Width.MyValue
    End Sub

    Private Sub T2Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Width.SelectedIndexChanged
    End Sub

    '第三组金刚片宽度修改
    Private Sub T3Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Width.LostFocus
        Tools(2).Width = T3Width.MyValue
    End Sub

    Private Sub T3Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Width.SelectedIndexChanged
    End Sub

    '第四组金刚片宽度修改
    Private Sub T4Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Width.LostFocus
        Tools(3).Width = T4Width.MyValue
    End Sub

    Private Sub T4Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Width.SelectedIndexChanged
    End Sub

    '第五组金刚片宽度修改
    Private Sub T5Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Width.LostFocus
        ' While slot 5 holds EmeryMaterial.金钢轮 the box is disabled. Its width then changes only
        ' through T5Sel_Click replacing Tools(4).
        Tools(4).Width = T5Width.MyValue
    End Sub

    Private Sub T5Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Width.SelectedIndexChanged
    End Sub

    '第六组金刚片宽度修改
    Private Sub T6Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Width.LostFocus
        Tools(5).Width = T6Width.MyValue
    End Sub

    Private Sub T6Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Width.SelectedIndexChanged
    End Sub

    '第七组金刚片宽度修改
    Private Sub T7Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Width.LostFocus
        Tools(6).Width = T7Width.MyValue
    End Sub

    Private Sub T7Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Width.SelectedIndexChanged
    End Sub

    '第八组金刚片宽度修改
    Private Sub T8Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Width.LostFocus
        Tools(7).Width = T8Width.MyValue
    End Sub

    Private Sub T8Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Width.SelectedIndexChanged
    End Sub

    '第九组金刚片宽度修改
    Private Sub T9Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Width.LostFocus
        Tools(8).Width = T9Width.MyValue
    End Sub

    Private Sub T9Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Width.SelectedIndexChanged
    End Sub

    '第十组金刚片宽度修改
    Private Sub T10Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Width.LostFocus
        ' Tools(9).Width is written here, and the same field is also replaced whenever
        ' T10Sel_Click installs a new entry for slot 10.
        Tools(9).Width = T10Width.MyValue
    End Sub

    Private Sub T10Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Width.SelectedIndexChanged
    End Sub

    '改变第十一组金刚片，查看是否改变金刚片材质
    Private Sub T11MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11MaterialBox.SelectedIndexChanged
        ' Slot 11 maps to Tools(10). The material is stored before T11Sel_Click, so the picked
        ' cutter keeps it.
        If Tools(10).Material <> T11MaterialBox.MyMaterial Then
            Tools(10).Material = T11MaterialBox.MyMaterial
            If Tools(10).Material = EmeryMaterial.金钢轮 Then
                T11Sel_Click(Nothing, Nothing)
                T11Diameter.Enabled = False
                T11Width.Enabled = False
            Else
                T11Diameter.Enabled = True
                T11Width.Enabled = True
            End If
        End If
    End Sub

    '第十一组金刚片选择
    Private Sub T11Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Sel.Click
        ' The index used here must match T11MaterialBox's handler, which calls this with Nothing
        ' arguments right after storing the new material in Tools(10).
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Material and offset are carried over from Tools(10). Every other field comes
            ' from the new xTool.
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            _Tool.Material = Tools(10).Material
            _Tool.Offset_Dis = Tools(10).Offset_Dis
            Tools(10) = _Tool

            T11Diameter.MyValue = Tools(10).Diameter
            T11Width.MyValue = Tools(10).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第十二组金刚片选择
    Private Sub T12Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Sel.Click
        ' Index 11 is used four times in the block below: read twice to carry over fields, written
        ' once, then read again to refresh the boxes. Changing the slot mapping means updating all
        ' four.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Material and offset are carried over from Tools(11). Every other field comes
            ' from the new xTool.
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            _Tool.Material = Tools(11).Material
            _Tool.Offset_Dis = Tools(11).Offset_Dis
            Tools(11) = _Tool

            T12Diameter.MyValue = Tools(11).Diameter
            T12Width.MyValue = Tools(11).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

    '第十三组金刚片选择
    Private Sub T13Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Sel.Click
        ' As for the other slots, the picked cutter's diameter and width appear in T13Diameter and
        ' T13Width right away, but they persist only after Apply or OK.
        Dim Emery_Cutter_Edit_Form As New Emery_Cutter_Edit
        Emery_Cutter_Edit_Form.CanModify = False
        If Emery_Cutter_Edit_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Material and offset are carried over from Tools(12). Every other field comes
            ' from the new xTool.
            Dim _Tool As New xTool(Emery_Cutter_Edit_Form.NowEmeryCutter)
            _Tool.Material = Tools(12).Material
            _Tool.Offset_Dis = Tools(12).Offset_Dis
            Tools(12) = _Tool

            T13Diameter.MyValue = Tools(12).Diameter
            T13Width.MyValue = Tools(12).Width
        End If
        Emery_Cutter_Edit_Form.Dispose()
    End Sub

#End Region

End Class
