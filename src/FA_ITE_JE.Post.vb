Imports CustomClass.CustomModule

Partial Public Class FA_ITE_JE

    ''' <summary>
    ''' M_CLOSE closes. M_SAVE posts the period's unposted months of the assets ticked in DGV2 as one
    ''' posted entry dated the period's last day: per asset the DGV4 lines (Dr FA_DEPRE_EXP, Cr
    ''' FA_ACCU_DEPRE, the Description as edited), then marks those months posted and reloads.
    ''' </summary>
    Sub SAVE_Click(sender As Object, e As EventArgs)
        If sender Is M_CLOSE Then
            Me.Close()
            Exit Sub
        End If
        Try
            DGV2.EndEdit() : DGV4.EndEdit()
            Dim A_ITEMS As List(Of String) = (From r As DataGridViewRow In DGV2.Rows.Cast(Of DataGridViewRow)() Where ToBoolean(r.Cells(0).Value) Select NullOK(r.Cells("Asset ID").Value)).ToList
            If A_ITEMS.Count = 0 Then
                Loading_Message(MSG_TYPE.MSG_WARN, MSG_KEY.WARN_NOREC)
                Exit Sub
            End If
            Dim A_LINES As List(Of DataGridViewRow) = (From r As DataGridViewRow In DGV4.Rows.Cast(Of DataGridViewRow)() Where A_ITEMS.Contains(NullOK(r.Cells("Asset ID").Value)) Select r).ToList
            Dim A_DATE As Date = New Date(D_DATE.Value.Year, D_DATE.Value.Month, Date.DaysInMonth(D_DATE.Value.Year, D_DATE.Value.Month))
            Dim A_JID As Integer = GetTable("ame_gl_je T1", "COALESCE(MAX(T1.int_jid), 0) + 1", Nothing, Nothing, Nothing, Nothing).Rows(0)(0)
            InsertTable("ame_gl_je", "int_jid", A_JID, "dat_date", A_DATE, _
                        "var_desc", "Depreciation " & A_DATE.ToString("MMMM-yyyy", Globalization.CultureInfo.InvariantCulture), _
                        "var_status", "Posted", "var_create", UID, "dat_create", Now)
            A_DTS.Tables(0).Rows.Clear()
            ' int_jid, int_line, var_accid, var_modid, var_itemid, var_doctype, var_desc, dou_debit, dou_credit
            A_LINES.ForEach(Sub(r) A_DTS.Tables(0).Rows.Add(A_JID, A_DTS.Tables(0).Rows.Count + 1, NullOK(r.Cells("Account ID").Value), NullOK(r.Cells("Type").Value), _
                                                          NullOK(r.Cells("Asset ID").Value), "", NullOK(r.Cells("Description").Value), _
                                                          ToDouble(r.Cells("Debit").Value, A_DEC_AMT_FUN), ToDouble(r.Cells("Credit").Value, A_DEC_AMT_FUN)))
            Dim A_CB As New MySql.Data.MySqlClient.MySqlCommandBuilder(A_MDA(0))
            A_MDA(0).Update(A_DTS.Tables(0))
            UpdateTable("ame_mt_ite_fa_sd", {"var_id", "IN", A_ITEMS, "AND", "dat_month", ">=", New Date(A_DATE.Year, A_DATE.Month, 1), "AND", "dat_month", "<=", A_DATE, "AND", "tin_posted", "=", 0}, _
                        "tin_posted", 1, "int_jid", A_JID)
            Loading_Message(MSG_TYPE.MSG_INFO, MSG_KEY.INFO_SAVE, "journal entry", A_JID)
            MyLoad_AssetListing()
        Catch ex As Exception
            Loading_Message(MSG_TYPE.MSG_ERRO, MSG_KEY.ERRO_DEFINE, ex.Message)
        End Try
    End Sub

End Class
