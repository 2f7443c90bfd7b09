' Keeps the shared General.Tools array in step with the tool editor's per-row controls, where row
' Tn always maps to General.Tools(n-1). Each TnSel button opens Emery_Cutter_Edit with CanModify
' off. On OK it swaps in a new xTool built from the chosen wheel, keeping the row's material and
' offset. Each material box writes its material first; when that becomes 金钢轮, it runs the row's
' Sel handler and locks diameter and width. The LostFocus handlers copy typed diameter, width and
' offset values straight into General.Tools, so every edit lands in the shared array at once.
Partial Public Class Tools_Edit
    Inherits System.Windows.Forms.Form

#Region "工具选择"
    ''' <summary>
    ''' Row T14 works on General.Tools(13), and T15 to T20 repeat this body with indexes 14 to 19.
    ''' NowEmeryCutter is read only after ShowDialog returns OK. A Cancel leaves General.Tools
    ''' untouched, and only the dialog is disposed.
    ''' </summary>
    Private Sub T14Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Sel.Click
        Dim T14SelDig As New Emery_Cutter_Edit()
        T14SelDig.CanModify = False
        If T14SelDig.ShowDialog() = DialogResult.OK Then
            ' Material and Offset_Dis must be read from the old entry here, before the entry is
            ' overwritten; read afterwards, they would just echo TempTool's own values.
            Dim TempTool As New xTool(T14SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(13).Material
            TempTool.Offset_Dis = General.Tools(13).Offset_Dis
            ' The whole tool object is replaced, and this code carries over Material and
            ' Offset_Dis. Any other field takes whatever the xTool constructor gives it.
            General.Tools(13) = TempTool
            ' The boxes are refilled from the stored tool, so the row shows the chosen wheel's
            ' size.
            T14Diameter.MyValue = General.Tools(13).Diameter
            T14Width.MyValue = General.Tools(13).Width
        End If
        ' Dispose runs on both the OK and Cancel paths, after the wheel data has been read into
        ' TempTool.
        T14SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Row T15, General.Tools(14): same flow as T14Sel_Click.
    ''' </summary>
    Private Sub T15Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Sel.Click
        Dim T15SelDig As New Emery_Cutter_Edit()
        T15SelDig.CanModify = False
        If T15SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T15SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(14).Material
            TempTool.Offset_Dis = General.Tools(14).Offset_Dis
            ' Only the tool object at index 14 changes, so the other rows are untouched.
            General.Tools(14) = TempTool
            T15Diameter.MyValue = General.Tools(14).Diameter
            T15Width.MyValue = General.Tools(14).Width
        End If
        T15SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Row T16, General.Tools(15): same flow as T14Sel_Click, including the material and offset
    ''' carry-over.
    ''' </summary>
    Private Sub T16Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Sel.Click
        Dim T16SelDig As New Emery_Cutter_Edit()
        T16SelDig.CanModify = False
        If T16SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T16SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(15).Material
            TempTool.Offset_Dis = General.Tools(15).Offset_Dis
            General.Tools(15) = TempTool
            T16Diameter.MyValue = General.Tools(15).Diameter
            T16Width.MyValue = General.Tools(15).Width
        End If
        T16SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Worked case for row T17: OK builds TempTool from the chosen wheel and copies
    ''' General.Tools(16).Material and Offset_Dis into it. It then stores TempTool at index 16, and
    ''' T17Diameter and T17Width show its Diameter and Width.
    ''' </summary>
    Private Sub T17Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Sel.Click
        Dim T17SelDig As New Emery_Cutter_Edit()
        T17SelDig.CanModify = False
        If T17SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T17SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(16).Material
            TempTool.Offset_Dis = General.Tools(16).Offset_Dis
            General.Tools(16) = TempTool
            T17Diameter.MyValue = General.Tools(16).Diameter
            T17Width.MyValue = General.Tools(16).Width
        End If
        T17SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Row T18, General.Tools(17). This handler is also reached from
    ''' T18MaterialBox_SelectedIndexChanged with Nothing arguments; the body never reads sender or
    ''' e, so that call behaves like a click.
    ''' </summary>
    Private Sub T18Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Sel.Click
        Dim T18SelDig As New Emery_Cutter_Edit()
        T18SelDig.CanModify = False
        If T18SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T18SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(17).Material
            TempTool.Offset_Dis = General.Tools(17).Offset_Dis
            ' Storing TempTool first and then reading Diameter and Width back from
            ' General.Tools(17) keeps the boxes equal to what was stored.
            General.Tools(17) = TempTool
            T18Diameter.MyValue = General.Tools(17).Diameter
            T18Width.MyValue = General.Tools(17).Width
        End If
        T18SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Row T19, General.Tools(18): same flow as T14Sel_Click.
    ''' </summary>
    Private Sub T19Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Sel.Click
        Dim T19SelDig As New Emery_Cutter_Edit()
        T19SelDig.CanModify = False
        If T19SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T19SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(18).Material
            TempTool.Offset_Dis = General.Tools(18).Offset_Dis
            General.Tools(18) = TempTool
            T19Diameter.MyValue = General.Tools(18).Diameter
            T19Width.MyValue = General.Tools(18).Width
        End If
        T19SelDig.Dispose()
    End Sub

    ''' <summary>
    ''' Row T20, General.Tools(19), the last slot these handlers touch; same flow as T14Sel_Click.
    ''' </summary>
    Private Sub T20Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Sel.Click
        Dim T20SelDig As New Emery_Cutter_Edit()
        T20SelDig.CanModify = False
        If T20SelDig.ShowDialog() = DialogResult.OK Then
            Dim TempTool As New xTool(T20SelDig.NowEmeryCutter)
            TempTool.Material = General.Tools(19).Material
            TempTool.Offset_Dis = General.Tools(19).Offset_Dis
            General.Tools(19) = TempTool
            T20Diameter.MyValue = General.Tools(19).Diameter
            T20Width.MyValue = General.Tools(19).Width
        End If
        ' The dialog is released whether or not a wheel was chosen.
        T20SelDig.Dispose()
    End Sub
#End Region


#Region "工具材料选择"
    ''' <summary>
    ''' The guard compares the stored material with the box. An event that reports the material
    ''' already stored writes nothing and opens no dialog; only a real change goes on.
    ''' </summary>
    Private Sub T12MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12MaterialBox.SelectedIndexChanged
        If General.Tools(11).Material <> T12MaterialBox.MyMaterial Then
            ' The new material is stored before the Sel handler runs. A Sel handler that copies
            ' the old entry's material, as T14Sel_Click does, then carries 金钢轮 onto the
            ' replacement tool instead of reverting it.
            General.Tools(11).Material = T12MaterialBox.MyMaterial
            If General.Tools(11).Material = EmeryMaterial.金钢轮 Then
                ' T12Sel_Click is called directly with Nothing for sender and e, so picking 金钢轮
                ' opens the wheel dialog at once. If that dialog is cancelled, the material stays
                ' 金钢轮 and the boxes below are still locked with their earlier values.
                T12Sel_Click(Nothing, Nothing)
                ' With 金钢轮, the diameter and width come from the chosen wheel, so both boxes are
                ' disabled. A disabled box cannot take focus, so its LostFocus handler cannot
                ' overwrite those values.
                T12Diameter.Enabled = False
                T12Width.Enabled = False
            Else
                ' Any other material unlocks both boxes and keeps their current numbers. From then
                ' on, those numbers reach General.Tools(11) only through the LostFocus handlers.
                T12Diameter.Enabled = True
                T12Width.Enabled = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Row T13, General.Tools(12): same guard, write-before-dialog order and locking as the T12
    ''' handler.
    ''' </summary>
    Private Sub T13MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13MaterialBox.SelectedIndexChanged
        If General.Tools(12).Material <> T13MaterialBox.MyMaterial Then
            General.Tools(12).Material = T13MaterialBox.MyMaterial
            If General.Tools(12).Material = EmeryMaterial.金钢轮 Then
                ' The boxes are disabled after T13Sel_Click returns, so the lock holds whether the
                ' dialog ended in OK or Cancel.
                T13Sel_Click(Nothing, Nothing)
                T13Diameter.Enabled = False
                T13Width.Enabled = False
            Else
                T13Diameter.Enabled = True
                T13Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T14, General.Tools(13). T14Sel_Click copies General.Tools(13).Material into the new
    ''' tool, and that material already holds 金钢轮 when it is called from here.
    ''' </summary>
    Private Sub T14MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14MaterialBox.SelectedIndexChanged
        If General.Tools(13).Material <> T14MaterialBox.MyMaterial Then
            General.Tools(13).Material = T14MaterialBox.MyMaterial
            If General.Tools(13).Material = EmeryMaterial.金钢轮 Then
                ' Example: the box moves to 金钢轮, index 13 stores 金钢轮, and the wheel dialog opens.
                ' On OK, index 13 becomes a new xTool with 金钢轮 and the old Offset_Dis. T14Diameter
                ' and T14Width then show the wheel's size before being disabled.
                T14Sel_Click(Nothing, Nothing)
                T14Diameter.Enabled = False
                T14Width.Enabled = False
            Else
                T14Diameter.Enabled = True
                T14Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T15, General.Tools(14): same sequence as the T14 material handler.
    ''' </summary>
    Private Sub T15MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15MaterialBox.SelectedIndexChanged
        If General.Tools(14).Material <> T15MaterialBox.MyMaterial Then
            General.Tools(14).Material = T15MaterialBox.MyMaterial
            If General.Tools(14).Material = EmeryMaterial.金钢轮 Then
                T15Sel_Click(Nothing, Nothing)
                T15Diameter.Enabled = False
                T15Width.Enabled = False
            Else
                T15Diameter.Enabled = True
                T15Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T16, General.Tools(15). The Enabled flags follow the stored material, not the outcome of
    ''' the dialog.
    ''' </summary>
    Private Sub T16MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16MaterialBox.SelectedIndexChanged
        If General.Tools(15).Material <> T16MaterialBox.MyMaterial Then
            General.Tools(15).Material = T16MaterialBox.MyMaterial
            If General.Tools(15).Material = EmeryMaterial.金钢轮 Then
                T16Sel_Click(Nothing, Nothing)
                T16Diameter.Enabled = False
                T16Width.Enabled = False
            Else
                T16Diameter.Enabled = True
                T16Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T17, General.Tools(16): same sequence.
    ''' </summary>
    Private Sub T17MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17MaterialBox.SelectedIndexChanged
        If General.Tools(16).Material <> T17MaterialBox.MyMaterial Then
            General.Tools(16).Material = T17MaterialBox.MyMaterial
            If General.Tools(16).Material = EmeryMaterial.金钢轮 Then
                T17Sel_Click(Nothing, Nothing)
                T17Diameter.Enabled = False
                T17Width.Enabled = False
            Else
                T17Diameter.Enabled = True
                T17Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T18, General.Tools(17): same sequence.
    ''' </summary>
    Private Sub T18MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18MaterialBox.SelectedIndexChanged
        If General.Tools(17).Material <> T18MaterialBox.MyMaterial Then
            General.Tools(17).Material = T18MaterialBox.MyMaterial
            If General.Tools(17).Material = EmeryMaterial.金钢轮 Then
                T18Sel_Click(Nothing, Nothing)
                T18Diameter.Enabled = False
                T18Width.Enabled = False
            Else
                T18Diameter.Enabled = True
                T18Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T19, General.Tools(18): same sequence.
    ''' </summary>
    Private Sub T19MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19MaterialBox.SelectedIndexChanged
        If General.Tools(18).Material <> T19MaterialBox.MyMaterial Then
            General.Tools(18).Material = T19MaterialBox.MyMaterial
            If General.Tools(18).Material = EmeryMaterial.金钢轮 Then
                T19Sel_Click(Nothing, Nothing)
                T19Diameter.Enabled = False
                T19Width.Enabled = False
            Else
                T19Diameter.Enabled = True
                T19Width.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row T20, General.Tools(19): same sequence, for the last row with a material box.
    ''' </summary>
    Private Sub T20MaterialBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20MaterialBox.SelectedIndexChanged
        If General.Tools(19).Material <> T20MaterialBox.MyMaterial Then
            General.Tools(19).Material = T20MaterialBox.MyMaterial
            ' The material is stored at index 19, T20Sel_Click runs, and only then are both size
            ' boxes disabled.
            If General.Tools(19).Material = EmeryMaterial.金钢轮 Then
                T20Sel_Click(Nothing, Nothing)
                T20Diameter.Enabled = False
                T20Width.Enabled = False
            Else
                T20Diameter.Enabled = True
                T20Width.Enabled = True
            End If
        End If
    End Sub
#End Region


#Region "工具直径编辑同步"
    ''' <summary>
    ''' Row T11 maps to General.Tools(10). The typed diameter is copied only when the box loses
    ''' focus, and MyValue is stored as it stands.
    ''' </summary>
    Private Sub T11Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Diameter.LostFocus
        General.Tools(10).Diameter = T11Diameter.MyValue
    End Sub
    ''' <summary>
    ''' Left empty, so choosing an entry from the box changes General.Tools only once focus leaves
    ''' it.
    ''' </summary>
    Private Sub T11Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Diameter.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Width for General.Tools(10), written on the same focus-leave rule as the diameter.
    ''' </summary>
    Private Sub T11Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Width.LostFocus
        General.Tools(10).Width = T11Width.MyValue
    End Sub
    Private Sub T11Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T12, General.Tools(11). While the material is 金钢轮 this box is disabled and cannot take
    ''' focus, so the wheel's diameter stays as the Sel handler set it.
    ''' </summary>
    Private Sub T12Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Diameter.LostFocus
        General.Tools(11).Diameter = T12Diameter.MyValue
    End Sub
    Private Sub T12Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Diameter.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Width for General.Tools(11); the same 金钢轮 lock applies.
    ''' </summary>
    Private Sub T12Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Width.LostFocus
        General.Tools(11).Width = T12Width.MyValue
    End Sub
    Private Sub T12Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T13, General.Tools(12): diameter copied on focus loss.
    ''' </summary>
    Private Sub T13Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Diameter.LostFocus
        General.Tools(12).Diameter = T13Diameter.MyValue
    End Sub
    ''' <summary>
    ''' Empty; T13Diameter reaches General.Tools(12) only on focus loss.
    ''' </summary>
    Private Sub T13Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Diameter.SelectedIndexChanged

    End Sub
    Private Sub T13Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Width.LostFocus
        General.Tools(12).Width = T13Width.MyValue
    End Sub
    Private Sub T13Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T14, General.Tools(13). T14Sel_Click sets MyValue directly, which stores nothing by
    ''' itself. The stored tool already holds the same number, so the next focus loss rewrites it
    ''' unchanged.
    ''' </summary>
    Private Sub T14Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Diameter.LostFocus
        General.Tools(13).Diameter = T14Diameter.MyValue
    End Sub
    Private Sub T14Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Diameter.SelectedIndexChanged

    End Sub
    Private Sub T14Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Width.LostFocus
        General.Tools(13).Width = T14Width.MyValue
    End Sub
    Private Sub T14Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T15, General.Tools(14). Width comes before diameter here, but each handler writes only
    ''' its own field, so the order does not matter.
    ''' </summary>
    Private Sub T15Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Width.LostFocus
        General.Tools(14).Width = T15Width.MyValue
    End Sub
    Private Sub T15Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Width.SelectedIndexChanged

    End Sub
    Private Sub T15Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Diameter.LostFocus
        General.Tools(14).Diameter = T15Diameter.MyValue
    End Sub
    Private Sub T15Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Diameter.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T16, General.Tools(15): diameter on focus loss.
    ''' </summary>
    Private Sub T16Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Diameter.LostFocus
        General.Tools(15).Diameter = T16Diameter.MyValue
    End Sub
    Private Sub T16Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Diameter.SelectedIndexChanged

    End Sub
    Private Sub T16Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Width.LostFocus
        General.Tools(15).Width = T16Width.MyValue
    End Sub
    Private Sub T16Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T17, General.Tools(16).
    ''' </summary>
    Private Sub T17Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Diameter.LostFocus
        General.Tools(16).Diameter = T17Diameter.MyValue
    End Sub
    Private Sub T17Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Diameter.SelectedIndexChanged

    End Sub
    Private Sub T17Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Width.LostFocus
        General.Tools(16).Width = T17Width.MyValue
    End Sub
    Private Sub T17Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T18, General.Tools(17).
    ''' </summary>
    Private Sub T18Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Diameter.LostFocus
        General.Tools(17).Diameter = T18Diameter.MyValue
    End Sub
    Private Sub T18Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Diameter.SelectedIndexChanged

    End Sub
    Private Sub T18Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Width.LostFocus
        General.Tools(17).Width = T18Width.MyValue
    End Sub
    Private Sub T18Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T19, General.Tools(18).
    ''' </summary>
    Private Sub T19Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Diameter.LostFocus
        General.Tools(18).Diameter = T19Diameter.MyValue
    End Sub
    Private Sub T19Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Diameter.SelectedIndexChanged

    End Sub
    Private Sub T19Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Width.LostFocus
        General.Tools(18).Width = T19Width.MyValue
    End Sub
    Private Sub T19Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Width.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T20, General.Tools(19): diameter on focus loss.
    ''' </summary>
    Private Sub T20Diameter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Diameter.LostFocus
        General.Tools(19).Diameter = T20Diameter.MyValue
    End Sub
    Private Sub T20Diameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Diameter.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Width for General.Tools(19), the last entry these handlers reach.
    ''' </summary>
    Private Sub T20Width_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Width.LostFocus
        General.Tools(19).Width = T20Width.MyValue
    End Sub
    ''' <summary>
    ''' Empty like the other SelectedIndexChanged handlers, so focus loss alone stores the width.
    ''' </summary>
    Private Sub T20Width_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Width.SelectedIndexChanged

    End Sub
#End Region

#Region "工具偏距"
    ''' <summary>
    ''' Offsets exist for every row, with T1 to T20 mapping to General.Tools(0) to (19). For rows T1
    ''' to T10, the offset is the only value these handlers write, and like the sizes it is stored
    ''' on focus loss.
    ''' </summary>
    Private Sub T1Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T1Offset.LostFocus
        General.Tools(0).Offset_Dis = T1Offset.MyValue
    End Sub
    ''' <summary>
    ''' Empty, so a pick from the list is stored only when T1Offset loses focus.
    ''' </summary>
    Private Sub T1Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T1Offset.SelectedIndexChanged

    End Sub

    Private Sub T2Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T2Offset.LostFocus
        General.Tools(1).Offset_Dis = T2Offset.MyValue
    End Sub
    Private Sub T2Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T3, General.Tools(2): offset on focus loss.
    ''' </summary>
    Private Sub T3Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T3Offset.LostFocus
        General.Tools(2).Offset_Dis = T3Offset.MyValue
    End Sub
    Private Sub T3Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Offset.SelectedIndexChanged

    End Sub

    Private Sub T4Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T4Offset.LostFocus
        General.Tools(3).Offset_Dis = T4Offset.MyValue
    End Sub
    Private Sub T4Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Offset.SelectedIndexChanged

    End Sub

    Private Sub T5Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T5Offset.LostFocus
        General.Tools(4).Offset_Dis = T5Offset.MyValue
    End Sub
    Private Sub T5Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Offset.SelectedIndexChanged

    End Sub

    Private Sub T6Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T6Offset.LostFocus
        General.Tools(5).Offset_Dis = T6Offset.MyValue
    End Sub
    Private Sub T6Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6Offset.SelectedIndexChanged

    End Sub

    Private Sub T7Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T7Offset.LostFocus
        General.Tools(6).Offset_Dis = T7Offset.MyValue
    End Sub
    Private Sub T7Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7Offset.SelectedIndexChanged

    End Sub

    Private Sub T8Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T8Offset.LostFocus
        General.Tools(7).Offset_Dis = T8Offset.MyValue
    End Sub
    Private Sub T8Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T8Offset.SelectedIndexChanged

    End Sub

    Private Sub T9Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T9Offset.LostFocus
        General.Tools(8).Offset_Dis = T9Offset.MyValue
    End Sub
    Private Sub T9Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T10, General.Tools(9), the last row whose only stored value is the offset.
    ''' </summary>
    Private Sub T10Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T10Offset.LostFocus
        General.Tools(9).Offset_Dis = T10Offset.MyValue
    End Sub
    Private Sub T10Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T11, General.Tools(10). From this row on, the row also stores diameter and width through
    ''' the handlers above.
    ''' </summary>
    Private Sub T11Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T11Offset.LostFocus
        General.Tools(10).Offset_Dis = T11Offset.MyValue
    End Sub
    Private Sub T11Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T12, General.Tools(11). The material handler never touches this box, so the offset stays
    ''' editable even while diameter and width are locked for 金钢轮.
    ''' </summary>
    Private Sub T12Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T12Offset.LostFocus
        General.Tools(11).Offset_Dis = T12Offset.MyValue
    End Sub
    Private Sub T12Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12Offset.SelectedIndexChanged

    End Sub

    Private Sub T13Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T13Offset.LostFocus
        General.Tools(12).Offset_Dis = T13Offset.MyValue
    End Sub
    Private Sub T13Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Choosing a catalogue wheel for this row replaces the tool object, and T14Sel_Click copies
    ''' the offset across. This box keeps showing the same number, which is written back the
    ''' next time it loses focus.
    ''' </summary>
    Private Sub T14Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T14Offset.LostFocus
        General.Tools(13).Offset_Dis = T14Offset.MyValue
    End Sub
    Private Sub T14Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T14Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T15, General.Tools(14). An offset written here survives a later wheel pick, because
    ''' T15Sel_Click copies Offset_Dis from the entry before replacing it.
    ''' </summary>
    Private Sub T15Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T15Offset.LostFocus
        General.Tools(14).Offset_Dis = T15Offset.MyValue
    End Sub
    Private Sub T15Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15Offset.SelectedIndexChanged

    End Sub

    Private Sub T16Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T16Offset.LostFocus
        General.Tools(15).Offset_Dis = T16Offset.MyValue
    End Sub
    Private Sub T16Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16Offset.SelectedIndexChanged

    End Sub

    Private Sub T17Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T17Offset.LostFocus
        General.Tools(16).Offset_Dis = T17Offset.MyValue
    End Sub
    Private Sub T17Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T17Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T18, General.Tools(17): same carry-over through T18Sel_Click as for T15.
    ''' </summary>
    Private Sub T18Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T18Offset.LostFocus
        General.Tools(17).Offset_Dis = T18Offset.MyValue
    End Sub
    Private Sub T18Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T18Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T19, General.Tools(18).
    ''' </summary>
    Private Sub T19Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T19Offset.LostFocus
        General.Tools(18).Offset_Dis = T19Offset.MyValue
    End Sub
    Private Sub T19Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T19Offset.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Row T20, General.Tools(19): the last offset slot.
    ''' </summary>
    Private Sub T20Offset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T20Offset.LostFocus
        General.Tools(19).Offset_Dis = T20Offset.MyValue
    End Sub
    Private Sub T20Offset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20Offset.SelectedIndexChanged

    End Sub
#End Region

    ''' <summary>
    ''' Empty, so a change in TSel writes nothing to General.Tools.
    ''' </summary>
    Private Sub TSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSel.SelectedIndexChanged

    End Sub
End Class
