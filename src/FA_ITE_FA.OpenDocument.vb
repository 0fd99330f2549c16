' Opens the source document behind a register row. Double-clicking a row in either grid reads its
' Module code, picks the matching document form and shows it as an MDI child. Each branch first
' calls MyPermission and stops when it returns True, then reuses an open child found by GetChild
' or creates a new one. Before the form's B_N button is clicked in code, INDEX_NUM turns the row's
' Entry No into a value stored in an ARR_INDEX slot that belongs to that module. Afterwards every
' branch except IC-IP searches the opened form's DGV for the row whose Entry No equals this row's
' E_N_O, then makes that row current and selected.
Imports CustomClass.CustomModule

Partial Public Class FA_ITE_FA
    Inherits Form

    ''' <summary>
    ''' DGV4 and DGV6 share this handler, so sender is whichever grid was double-clicked. Its Rows
    ''' member is reached late-bound because sender is typed as Object. A Module value not listed
    ''' below matches no Case, and the double-click does nothing.
    ''' </summary>
    Public Sub CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV4.CellDoubleClick, DGV6.CellDoubleClick

        ' RowIndex is -1 when a column header is double-clicked, so header clicks are ignored and
        ' only data rows open a document.
        If E.RowIndex <> -1 Then
            Dim Row As DataGridViewRow = sender.Rows(E.RowIndex)
            ' Each Case maps a Module code to four things: a form type, a GetChild key that is the
            ' code with an underscore instead of the hyphen, a table name for INDEX_NUM, and an
            ' ARR_INDEX slot of its own. For example, "AR-SO" leads to Lib2.AR_SO, key "AR_SO",
            ' "ame_ar_so" and slot 13.
            Select Case Row.Cells("Module").Value
                Case "AP-PO"
                    ' The permission check runs before any form is located or created. When
                    ' MyPermission returns True, the handler leaves without opening anything.
                    If MyPermission(FrmRep.FA, Permission.Register, "AP_PO") Then Exit Sub

                    ' F is declared with the concrete form type so its B_N button and DGV grid can
                    ' be reached directly. F1 only holds whatever GetChild returns for the module
                    ' key.
                    Dim F1 As Form = GetChild("AP_PO", "AP_PO"), F As Lib1.AP_PO = Nothing
                    ' An instance found by GetChild is reused, which keeps one window per module.
                    ' Otherwise a new form is built. The assignment F = F1 narrows Form to
                    ' Lib1.AP_PO implicitly.
                    If IsNothing(F1) Then F = New Lib1.AP_PO Else F = F1
                    With F
                        .BringToFront()
                        ' Setting MdiParent before Show makes the form open inside the parent
                        ' window rather than as a separate top-level window.
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        ' This brings a reused child back to normal size if it had been minimized
                        ' or maximized earlier.
                        .WindowState = FormWindowState.Normal
                        ' The value INDEX_NUM returns for "ame_ap_po" and this row's Entry No goes
                        ' into slot 6. It is written before B_N is clicked, so anything that click
                        ' reads from this slot sees the current row, not a value left by an
                        ' earlier double-click.
                        ARR_INDEX(6) = INDEX_NUM("ame_ap_po", Row.Cells("Entry No").Value, "")
                        ' PerformClick raises B_N's Click event in code, as if the user had
                        ' pressed it. This happens only after the form is shown and the index is
                        ' set.
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        ' The query takes the first row in the opened grid whose Entry No equals
                        ' this row's E_N_O. The Where clause compares Object values, so the match
                        ' follows VB's late-bound equality. FirstOrDefault gives Nothing when no
                        ' row matches or the grid is empty.
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        ' With no match, the form stays open as B_N left it and nothing is
                        ' selected.
                        If Not IsNothing(Cll) Then
                            ' Setting CurrentCell moves the grid's focus to the matching row and
                            ' scrolls it into view. Marking the row Selected then highlights the
                            ' whole row.
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AP-IN follows the AP-PO steps with Lib1.AP_IN, table "ame_ap_in" and slot 7.
                Case "AP-IN"
                    If MyPermission(FrmRep.FA, Permission.Register, "AP_IN") Then Exit Sub

                    Dim F1 As Form = GetChild("AP_IN", "AP_IN"), F As Lib1.AP_IN = Nothing
                    If IsNothing(F1) Then F = New Lib1.AP_IN Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ' Entry No feeds the index here, while the lookup below uses E_N_O, so
                        ' both columns of the source row take part in this branch.
                        ARR_INDEX(7) = INDEX_NUM("ame_ap_in", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AP-RET uses Lib1.AP_RET, table "ame_ap_ret" and slot 8. All four AP branches
                ' take their forms from Lib1.
                Case "AP-RET"
                    If MyPermission(FrmRep.FA, Permission.Register, "AP_RET") Then Exit Sub

                    Dim F1 As Form = GetChild("AP_RET", "AP_RET"), F As Lib1.AP_RET = Nothing
                    If IsNothing(F1) Then F = New Lib1.AP_RET Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(8) = INDEX_NUM("ame_ap_ret", Row.Cells("Entry No").Value, "")
                        ' The click must follow the ARR_INDEX assignment above, or it would run
                        ' with the slot's previous value.
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AP-DN uses Lib1.AP_DN, table "ame_ap_dn" and slot 9.
                Case "AP-DN"
                    If MyPermission(FrmRep.FA, Permission.Register, "AP_DN") Then Exit Sub

                    Dim F1 As Form = GetChild("AP_DN", "AP_DN"), F As Lib1.AP_DN = Nothing
                    If IsNothing(F1) Then F = New Lib1.AP_DN Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(9) = INDEX_NUM("ame_ap_dn", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault

                        ' Cll is Nothing when the grid holds no row for this E_N_O, so the
                        ' selection step is skipped.
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' The AR branches take their forms from Lib2. AR-QUO uses table "ame_ar_quo" and
                ' slot 12. This handler never writes slots 10 and 11.
                Case "AR-QUO"
                    If MyPermission(FrmRep.FA, Permission.Register, "AR_QUO") Then Exit Sub

                    Dim F1 As Form = GetChild("AR_QUO", "AR_QUO"), F As Lib2.AR_QUO = Nothing
                    If IsNothing(F1) Then F = New Lib2.AR_QUO Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ' Slot 12 is written only by this branch, so opening AR-QUO leaves the AP
                        ' slots 6 to 9 untouched.
                        ARR_INDEX(12) = INDEX_NUM("ame_ar_quo", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AR-SO uses Lib2.AR_SO, table "ame_ar_so" and slot 13.
                Case "AR-SO"
                    If MyPermission(FrmRep.FA, Permission.Register, "AR_SO") Then Exit Sub

                    Dim F1 As Form = GetChild("AR_SO", "AR_SO"), F As Lib2.AR_SO = Nothing
                    If IsNothing(F1) Then F = New Lib2.AR_SO Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(13) = INDEX_NUM("ame_ar_so", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault

                        ' Selecting through CurrentCell needs the cell to belong to the same grid,
                        ' which holds because Cll comes from F.DGV itself.
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AR-IN uses Lib2.AR_IN, table "ame_ar_in" and slot 14.
                Case "AR-IN"
                    If MyPermission(FrmRep.FA, Permission.Register, "AR_IN") Then Exit Sub

                    Dim F1 As Form = GetChild("AR_IN", "AR_IN"), F As Lib2.AR_IN = Nothing
                    If IsNothing(F1) Then F = New Lib2.AR_IN Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ' Slots 15 and 16 lie between this branch and AR-RET and are not written
                        ' by this handler.
                        ARR_INDEX(14) = INDEX_NUM("ame_ar_in", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault

                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AR-RET has no blank lines between its steps but runs the same sequence, with
                ' Lib2.AR_RET, table "ame_ar_ret" and slot 17.
                Case "AR-RET"
                    If MyPermission(FrmRep.FA, Permission.Register, "AR_RET") Then Exit Sub
                    Dim F1 As Form = GetChild("AR_RET", "AR_RET"), F As Lib2.AR_RET = Nothing
                    If IsNothing(F1) Then F = New Lib2.AR_RET Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(17) = INDEX_NUM("ame_ar_ret", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()
                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        ' As in the other branches, a missing match leaves the grid's current cell
                        ' wherever the B_N click put it.
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' AR-CN uses Lib2.AR_CN, table "ame_ar_cn" and slot 18.
                Case "AR-CN"
                    If MyPermission(FrmRep.FA, Permission.Register, "AR_CN") Then Exit Sub

                    Dim F1 As Form = GetChild("AR_CN", "AR_CN"), F As Lib2.AR_CN = Nothing
                    If IsNothing(F1) Then F = New Lib2.AR_CN Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(18) = INDEX_NUM("ame_ar_cn", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' The IC branches take their forms from Lib3. IC-TF uses table "ame_ic_tf" and
                ' slot 23. Slots 19 to 22 are not written here.
                Case "IC-TF"
                    If MyPermission(FrmRep.FA, Permission.Register, "IC_TF") Then Exit Sub

                    Dim F1 As Form = GetChild("IC_TF", "IC_TF"), F As Lib3.IC_TF = Nothing
                    If IsNothing(F1) Then F = New Lib3.IC_TF Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(23) = INDEX_NUM("ame_ic_tf", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        ' The grid is read only after B_N has been clicked, so the search runs
                        ' over whatever rows the form holds once that click returns.
                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' IC-IU uses Lib3.IC_IU, table "ame_ic_iu" and slot 24.
                Case "IC-IU"
                    If MyPermission(FrmRep.FA, Permission.Register, "IC_IU") Then Exit Sub

                    Dim F1 As Form = GetChild("IC_IU", "IC_IU"), F As Lib3.IC_IU = Nothing
                    If IsNothing(F1) Then F = New Lib3.IC_IU Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(24) = INDEX_NUM("ame_ic_iu", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' IC-ICUOM uses Lib3.IC_ICUOM, table "ame_ic_icuom" and slot 25. Its key is the
                ' longest code here, but it follows the same hyphen-to-underscore mapping.
                Case "IC-ICUOM"
                    If MyPermission(FrmRep.FA, Permission.Register, "IC_ICUOM") Then Exit Sub
                    Dim F1 As Form = GetChild("IC_ICUOM", "IC_ICUOM"), F As Lib3.IC_ICUOM = Nothing
                    If IsNothing(F1) Then F = New Lib3.IC_ICUOM Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(25) = INDEX_NUM("ame_ic_icuom", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        ' For a duplicate Entry No in the opened grid, only the first matching row
                        ' is made current, because FirstOrDefault stops there.
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

                ' IC-IP is the only branch that does not search the opened grid. It uses
                ' Lib3.IC_IP, table "ame_ic_ip" and slot 26.
                Case "IC-IP"
                    If MyPermission(FrmRep.FA, Permission.Register, "IC_IP") Then Exit Sub

                    Dim F1 As Form = GetChild("IC_IP", "IC_IP"), F As Lib3.IC_IP = Nothing
                    If IsNothing(F1) Then F = New Lib3.IC_IP Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(26) = INDEX_NUM("ame_ic_ip", Row.Cells("Entry No").Value, "")
                        ' The branch ends with the click, so no row in IC_IP is made current or
                        ' selected from E_N_O.
                        .B_N.PerformClick()
                    End With

                ' IC-IA uses Lib3.IC_IA, table "ame_ic_ia" and slot 27, and it again selects the
                ' matching grid row.
                Case "IC-IA"
                    If MyPermission(FrmRep.FA, Permission.Register, "IC_IA") Then Exit Sub

                    Dim F1 As Form = GetChild("IC_IA", "IC_IA"), F As Lib3.IC_IA = Nothing
                    If IsNothing(F1) Then F = New Lib3.IC_IA Else F = F1
                    With F
                        .BringToFront()
                        .MdiParent = CustomClass.CustomModule.F
                        .Show()
                        .WindowState = FormWindowState.Normal
                        ARR_INDEX(27) = INDEX_NUM("ame_ic_ia", Row.Cells("Entry No").Value, "")
                        .B_N.PerformClick()

                        Dim Dgv As DataGridView = F.DGV
                        Dim Cll As DataGridViewCell = (From ro As DataGridViewRow In Dgv.Rows.Cast(Of DataGridViewRow)
                                                       Where ro.Cells("Entry No").Value = Row.Cells("E_N_O").Value
                                                       Select ro.Cells("Entry No")).FirstOrDefault
                        ' As in the other branches, only a found cell moves the selection.
                        ' Otherwise the form is left as the click loaded it.
                        If Not IsNothing(Cll) Then
                            Dgv.CurrentCell = Cll
                            Dgv.Rows(Cll.RowIndex).Selected = True
                        End If
                    End With

            End Select
        End If

    End Sub

End Class
