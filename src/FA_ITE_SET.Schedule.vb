Imports CustomClass.CustomModule
Partial Public Class FA_ITE_SET

    ''' <summary>
    ''' Rebuilds the asset's monthly rows in ame_mt_ite_fa_sd from its saved ame_mt_ite_fa row: N =
    ''' int_periody * 12 + int_periodm months from the month of dat_beg, D = cost - salvage. Every month
    ''' is rounded to A_DEC_AMT_FUN places and the last month takes what is left, so the months add up
    ''' to D exactly.
    ''' Straight Line: D / N each month.
    ''' Declining Balance: 2 / N of the book value (cost - accumulated) each month, or D's remainder
    ''' spread evenly over the months left when that is more, never below salvage.
    ''' Sum of Years Digits: month i (1..N) takes D * (N - i + 1) / (N * (N + 1) / 2).
    ''' With the opening balance (tin_ob), the months up to dat_ob are posted as journal entry A_JID
    ''' (dated dat_ob, doc type 'OB', Dr FA_DEPRE_EXP / Cr FA_ACCU_DEPRE each month); without it the
    ''' asset keeps no entry (int_jid 0).
    ''' </summary>
    Sub MyGenerateSchedule()
        Try
            Dim A_DT As DataTable = GetTable("ame_mt_ite_fa", "dat_beg, int_periody, int_periodm, dou_cost, dou_salvage, var_meth, tin_ob, dat_ob", Nothing, {"var_id", "=", PRO_ITEM}, Nothing, Nothing)
            Dim A_BEG As Date = CDate(A_DT.Rows(0)(0))
            Dim A_N As Integer = CInt(ToDouble(A_DT.Rows(0)(1), 0) * 12 + ToDouble(A_DT.Rows(0)(2), 0))
            Dim A_COST As Double = ToDouble(A_DT.Rows(0)(3), A_DEC_AMT_FUN)
            Dim A_DEPRE As Double = ToDouble(A_COST - ToDouble(A_DT.Rows(0)(4), A_DEC_AMT_FUN), A_DEC_AMT_FUN)
            Dim A_METH As String = UCase(NullOK(A_DT.Rows(0)(5)))
            Dim A_OB As Boolean = ToBoolean(A_DT.Rows(0)(6))
            Dim A_DATE_OB As Date = If(A_OB, CDate(A_DT.Rows(0)(7)), Date.MinValue)

            ' A_JID is the asset's entry number (M_DONE_Click reserves one): its old opening-balance entry goes.
            DeleteTable("ame_gl_je_det", "int_jid", "=", A_JID)
            DeleteTable("ame_gl_je", "int_jid", "=", A_JID)

            Dim A_ACC As DataTable = GetTable("ame_mt_acc_set", "var_type, var_accid", "var_subgroupid", {"var_groupid", "=", PRO_ITEM, "AND", "var_type", "IN", New String() {"FA_DEPRE_EXP", "FA_ACCU_DEPRE"}}, Nothing, Nothing)
            Dim A_ACC_EXP As String = (From r As DataRow In A_ACC.Rows Where NullOK(r(0)) = "FA_DEPRE_EXP" Select NullOK(r(1))).FirstOrDefault
            Dim A_ACC_ACCU As String = (From r As DataRow In A_ACC.Rows Where NullOK(r(0)) = "FA_ACCU_DEPRE" Select NullOK(r(1))).FirstOrDefault

            DeleteTable("ame_mt_ite_fa_sd", "var_id", "=", PRO_ITEM)
            A_DTS.Tables(0).Rows.Clear()
            A_DTS.Tables(1).Rows.Clear()
            Dim A_ACCUM As Double = 0
            For A_I As Integer = 1 To A_N
                Dim A_AMT As Double
                If A_I = A_N Then
                    A_AMT = A_DEPRE - A_ACCUM
                ElseIf A_METH.Contains("DECLINING") Then
                    A_AMT = Math.Max(2 / A_N * (A_COST - A_ACCUM), (A_DEPRE - A_ACCUM) / (A_N - A_I + 1))
                ElseIf A_METH.Contains("SUM") Then
                    A_AMT = A_DEPRE * (A_N - A_I + 1) / (A_N * (A_N + 1) / 2)
                Else
                    A_AMT = A_DEPRE / A_N
                End If
                A_AMT = ToDouble(A_AMT, A_DEC_AMT_FUN)
                ' Rounding up never takes a month past D.
                If A_DEPRE >= 0 Then A_AMT = Math.Min(A_AMT, ToDouble(A_DEPRE - A_ACCUM, A_DEC_AMT_FUN))
                A_ACCUM = ToDouble(A_ACCUM + A_AMT, A_DEC_AMT_FUN)
                Dim A_MONTH As Date = New Date(A_BEG.Year, A_BEG.Month, 1).AddMonths(A_I).AddDays(-1)
                Dim A_POST As Boolean = A_OB AndAlso A_MONTH <= A_DATE_OB
                ' var_id, dat_month, dou_depre, dou_accum, dou_book, tin_posted, int_jid
                A_DTS.Tables(0).Rows.Add(PRO_ITEM, A_MONTH, A_AMT, A_ACCUM, ToDouble(A_COST - A_ACCUM, A_DEC_AMT_FUN), If(A_POST, 1, 0), If(A_POST, A_JID, 0))
                If A_POST Then
                    ' int_jid, int_line, var_accid, var_modid, var_itemid, var_doctype, var_desc, dou_debit, dou_credit
                    Dim A_DESC As String = "Opening Balance Depreciation " & A_MONTH.ToString("MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & " - " & PRO_ITEM
                    A_DTS.Tables(1).Rows.Add(A_JID, A_DTS.Tables(1).Rows.Count + 1, NullOK(A_ACC_EXP), "FA_DEPRE_EXP", PRO_ITEM, "OB", A_DESC, A_AMT, 0)
                    A_DTS.Tables(1).Rows.Add(A_JID, A_DTS.Tables(1).Rows.Count + 1, NullOK(A_ACC_ACCU), "FA_ACCU_DEPRE", PRO_ITEM, "OB", A_DESC, 0, A_AMT)
                End If
            Next
            Dim A_CB As New MySql.Data.MySqlClient.MySqlCommandBuilder(A_MDA(0))
            A_MDA(0).Update(A_DTS.Tables(0))

            If A_DTS.Tables(1).Rows.Count > 0 Then
                InsertTable("ame_gl_je", "int_jid", A_JID, "dat_date", A_DATE_OB, _
                            "var_desc", "Opening Balance Accumulated Depreciation - " & PRO_ITEM, _
                            "var_status", "Posted", "var_create", UID, "dat_create", Now)
                A_CB = New MySql.Data.MySqlClient.MySqlCommandBuilder(A_MDA(1))
                A_MDA(1).Update(A_DTS.Tables(1))
            Else
                ' No opening balance written: the asset holds no entry number.
                A_JID = 0
            End If
            UpdateTable("ame_mt_ite_fa", {"var_id", "=", PRO_ITEM}, "int_jid", A_JID)
        Catch ex As Exception
            Loading_Message(MSG_TYPE.Err, MSG_KEY.Sys_Err, ex.Message)
        End Try
    End Sub

End Class
