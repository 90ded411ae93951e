' Handles the Save, Cancel, Revert and Previous buttons of a voucher entry form. The form keeps
' one header row in glmast and its line rows in gltran, using the helpers exec_sql, getitem and
' getdata. Save checks the date, gives a new voucher a number and makes sure the header exists
' before updating it. It then sends all grid lines, plus one balancing line on corrcode, to the
' database as a single batch, and swaps the old lines out. Cancel only flags rows with iscancel=1.
' All handlers share the form-wide fields misErrors, mErrMessage, mQuery, AddMode and CurRec, and
' each one reloads the form through InitReco or RefrForm/ActiForm.
Option Strict Off
Option Explicit On

Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class GLUpdtRV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escapes text so it can sit inside the single-quoted SQL literals built below, and turns
    ''' Nothing into an empty string before escaping. Every text value in this file's queries passes
    ''' through here, while numeric keys such as brancode pass through Val instead.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Cancels the shown voucher without deleting it: the header and its lines keep their rows but
    ''' are flagged iscancel=1.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        Dim myAns As Object
        Dim mCurPrd As Boolean
        ' Resets the error counter, so the checks below start counting from zero.
        misErrors = Nothing
        mCurPrd = ChckPerd(vochdate.Value)
        If mCurPrd = False Then
            myAns = MsgBox("Invalid Date", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If (misErrors > 0) Then Exit Sub


        TabControl1.SelectedTab = TabPage1


        ' The cancel path runs only when AddMode equals Nothing, meaning an existing voucher is
        ' being viewed. In add mode the click does nothing past the date check.
        If AddMode = Nothing Then
            Dim cur_date As String
            Dim last_postdate As String
            ' Formats the date as fixed-width yyyyMMdd text, so a plain string comparison with
            ' postdate orders the two like dates; this holds only if postdate is stored the same
            ' way.
            cur_date = Format(vochdate.Value, "yyyyMMdd")
            last_postdate = getitem(dsnCompType, dsnCompStr, "select max(postdate) as postdate from adposting ")
            ' If nothing has been posted yet (null or blank maximum), no period is locked and the
            ' cancel may go ahead.
            If IsDBNull(last_postdate) Then
            ElseIf Len(Trim(last_postdate)) <= 0 Then
            Else
                ' Dates on the last posting date are blocked as well as those before it, because
                ' the test is <=.
                If cur_date <= Trim(last_postdate) Then
                    myAns = MsgBox("Cannot delete transactions in Posted Period", MsgBoxStyle.OkOnly, "WARNING")
                    misErrors = misErrors + 1
                End If
            End If
            If (misErrors > 0) Then Exit Sub

            myAns = MsgBox("Are You Sure, Delete this document ?", MsgBoxStyle.YesNo, "Question")
            If myAns = MsgBoxResult.Yes Then
                misErrors = Nothing
                mErrMessage = ""

                ' Records who cancelled the voucher and when, alongside the flag.
                mQuery = "Update glmast set "
                mQuery = mQuery & "iscancel=1,"
                mQuery = mQuery & "cancuser='" & SqlText(sUserId) & "',"
                mQuery = mQuery & "cancdttm='" & Format(Now, "yyyy-MM-dd HH:mm") & "' "
                mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                ' The lines are flagged only if the header update returned no error text; the two
                ' updates are not wrapped in one transaction.
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "update gltran set iscancel=1 "
                    mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                Else
                    MsgBox("Document Cancelled Seccessfully!")
                    ' Clearing vochno and calling InitReco leaves the form without the cancelled
                    ' voucher.
                    vochno.Text = ""
                    AddMode = Nothing
                    CurRec = Nothing
                    Call InitReco()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Saves the voucher: it validates, writes the header, rebuilds every line from the grid,
    ''' clears its gltranlink rows, and optionally uploads an attached document.
    ''' </summary>
    Private Sub cmdsav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSav.Click
        Dim myAns As Object
        Dim mCurPrd As Boolean

        misErrors = Nothing
        ' Totals are refreshed before any check runs, so the figures on screen match the grid
        ' being saved.
        RefrTotal()
        mCurPrd = ChckPerd(vochdate.Value)
        If mCurPrd = False Then
            myAns = MsgBox("Invalid Date", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If (misErrors > 0) Then Exit Sub

        Dim cur_date As String
        Dim last_postdate As String
        cur_date = Format(vochdate.Value, "yyyyMMdd")
        ' Uses the same posted-period lock as cancelling, so vouchers dated on or before the last
        ' posting date cannot be re-saved; the message text still says delete.
        last_postdate = getitem(dsnCompType, dsnCompStr, "select max(postdate) as postdate from adposting ")
        If IsDBNull(last_postdate) Then
        ElseIf Len(Trim(last_postdate)) <= 0 Then
        Else
            If cur_date <= Trim(last_postdate) Then
                myAns = MsgBox("Cannot delete transactions in Posted Period", MsgBoxStyle.OkOnly, "WARNING")
                misErrors = misErrors + 1
            End If
        End If
        If (misErrors > 0) Then Exit Sub

        misErrors = Nothing

        ' Each check also requires misErrors <= 0, so only the first failing check shows its
        ' message.
        If (misErrors <= 0 And IsDBNull(vochdate.Value)) Then
            myAns = MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If (misErrors <= 0 And Len(Trim(corrcode.Text)) <= 0) Then
            myAns = MsgBox("Enter proper corresponding Code, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If (misErrors <= 0 And DataGridView1.Rows.Count <= 0) Then
            myAns = MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors > 0 Then
            Exit Sub
        End If
        txtMessage.Text = ""
        misErrors = Nothing
        mErrMessage = ""

        ' A blank number or the "**NEW**" placeholder gets a real number from ChckGLVno, based on
        ' date, type and branch, before anything is written.
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then
            vochno.Text = ChckGLVno(vochdate.Value, vochtype.Text, brancode.Text)
        End If

        mQuery = "brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
        mQuery = mQuery & "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
        ' The header is inserted only when no row matches the branch, type and number key. The
        ' Update that follows then fills in the other columns for both new and existing vouchers,
        ' so both take one path.
        If (check_tranexist(dsnCompType, dsnCompStr, "glmast", mQuery) = True) Then
        Else
            mQuery = "Insert Into glmast(brancode,vochtype,vochno,"
            mQuery = mQuery & "iscancel,cancuser,cancdttm,entruser,entrdttm) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & SqlText(vochtype.Text) & "',"
            mQuery = mQuery & "'" & SqlText(Trim(vochno.Text)) & "',"
            mQuery = mQuery & "0,'','','" & SqlText(sUserId) & "','" & Format(Now, "yyyyMMdd HH:mm") & "'"
            mQuery = mQuery & ")"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                ' A successful insert sets CurRec to VariantType.Null.
                CurRec = VariantType.Null
            Else
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
        End If
        If Len(Trim(mErrMessage)) <= 0 Then
            mQuery = "Update glmast Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, sDtQuery) & "',"
            mQuery = mQuery & "corrcode='" & SqlText(corrcode.Text) & "',"
            mQuery = mQuery & "cheqno='" & SqlText(cheqno.Text) & "',"
            mQuery = mQuery & "cheqdate='" & Format(cheqdate.Value, sDtQuery) & "',"
            mQuery = mQuery & "cheqdrwn='" & SqlText(cheqdrwn.Text) & "',"
            mQuery = mQuery & "docname='" & SqlText(docname.Text) & "',"
            ' Saving always clears the cancel fields, so re-saving a cancelled voucher brings it
            ' back.
            mQuery = mQuery & "iscancel=0,cancuser='',cancdttm='',"
            mQuery = mQuery & "updtuser='" & SqlText(sUserId) & "',"
            mQuery = mQuery & "updtdttm='" & Format(Now, "yyyyMMdd HH:mm") & "' "
            mQuery = mQuery & "where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
        End If
        Dim acct_str, remarks As String
        Dim dbamount, cramount As Double
        acct_str = ""
        remarks = ""
        dbamount = 0
        cramount = 0


        If Len(Trim(mErrMessage)) <= 0 Then
            ' Line numbers start at 1 and increase only for rows that are actually written, so
            ' skipped grid rows leave no gaps.
            mtranno = 0
            With DataGridView1
                ' A row is skipped when its account or amount is DBNull, its account is blank, or
                ' its amount is zero.
                For loopvar As Integer = 0 To (DataGridView1.Rows.Count - 1)
                    '=====================================================
                    If IsDBNull(DataGridView1.Rows(loopvar).Cells("acctcode").Value) Then
                    ElseIf IsDBNull(DataGridView1.Rows(loopvar).Cells("amount").Value) Then
                    ElseIf Len(Trim(DataGridView1.Rows(loopvar).Cells("acctcode").Value)) <> 0 And Val(DataGridView1.Rows(loopvar).Cells("amount").Value) <> 0 Then
                        mtranno = mtranno + 1
                        Dim amt As Double
                        amt = 0
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("amount").Value) Then
                        Else
                            ' Thousands separators are removed before Val, so "1,250.50" becomes
                            ' 1250.5 rather than stopping at 1.
                            amt = Val(Replace(Convert.ToString(DataGridView1.Rows(loopvar).Cells("amount").Value, ci), ",", ""))
                        End If
                        ' For RV, CR and BR vouchers the entered sign is flipped, so 500 becomes
                        ' -500 (a credit) and -200 becomes 200 (a debit). For every other type the
                        ' sign is kept as entered.
                        If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then
                            If amt >= 0 Then
                                amt = amt * -1
                            Else
                                amt = Math.Abs(amt)
                            End If
                        Else
                            If amt >= 0 Then
                                amt = Math.Abs(amt)
                            Else
                                amt = Math.Abs(amt) * -1
                            End If
                        End If
                        ' Each line is added as its own semicolon-terminated INSERT into one
                        ' string, so all lines reach exec_sql as one batch.
                        acct_str = acct_str & "Insert Into gltran(brancode,vochtype,vochno,tranno,"
                        acct_str = acct_str & "vochdate,acctcode,refno,remarks,amount,drcrtype,drcrsign,"
                        acct_str = acct_str & "dramount,cramount,projcode,projdesc,acctcorr,"
                        acct_str = acct_str & "iscancel) "
                        acct_str = acct_str & "Values(" & Val(brancode.Text) & ",'" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "'," & mtranno & ","
                        acct_str = acct_str & "'" & Format(vochdate.Value, sDtQuery) & "',"
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("acctcode").Value) Then
                            acct_str = acct_str & "'',"
                        Else
                            acct_str = acct_str & "'" & SqlText(DataGridView1.Rows(loopvar).Cells("acctcode").Value) & "',"
                        End If
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("refno").Value) Then
                            acct_str = acct_str & "'',"
                        Else
                            acct_str = acct_str & "'" & SqlText(Trim(Replace(DataGridView1.Rows(loopvar).Cells("refno").Value, "'", ""))) & "',"
                        End If
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("remarks").Value) Then
                            acct_str = acct_str & "'',"
                        Else
                            acct_str = acct_str & "'" & SqlText(Trim(Replace(DataGridView1.Rows(loopvar).Cells("remarks").Value, "'", ""))) & "',"
                        End If
                        ' amount always holds the absolute value. The side is recorded by drcrtype
                        ' ('D'/'C'), by drcrsign (1/-1), and by which of dramount or cramount gets
                        ' the value.
                        acct_str = acct_str & Str(Math.Abs(amt)) & ","
                        If amt >= 0 Then
                            acct_str = acct_str & "'D',1,"
                            acct_str = acct_str & Str(amt) & ",0,"
                        Else
                            acct_str = acct_str & "'C',-1,"
                            acct_str = acct_str & "0," & Str(Math.Abs(amt)) & ","
                        End If
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("projcode").Value) Then
                            acct_str = acct_str & "0,"
                        Else
                            acct_str = acct_str & Val(DataGridView1.Rows(loopvar).Cells("projcode").Value) & ","
                        End If
                        If IsDBNull(DataGridView1.Rows(loopvar).Cells("projdesc").Value) Then
                            acct_str = acct_str & "'',"
                        Else
                            acct_str = acct_str & "'" & SqlText(Trim(Replace(DataGridView1.Rows(loopvar).Cells("projdesc").Value, "'", ""))) & "',"
                        End If
                        acct_str = acct_str & "'" & SqlText(corrcode.Text) & "',"
                        acct_str = acct_str & "0);"
                        ' Debit and credit totals are kept so the balancing line can be worked out
                        ' after the loop.
                        If amt >= 0 Then
                            dbamount = dbamount + amt
                        Else
                            cramount = cramount + Math.Abs(amt)
                        End If
                        ' A row's remark is appended unless it equals the text gathered so far. So
                        ' "Rent","Rent" gives "Rent", but "Rent","Fee","Rent" gives "Rent Fee
                        ' Rent".
                        If Not IsDBNull(DataGridView1.Rows(loopvar).Cells("remarks").Value) AndAlso Trim(remarks) <> Trim(Replace(DataGridView1.Rows(loopvar).Cells("remarks").Value, "'", "")) Then
                            remarks = Trim(remarks & " " & Trim(Replace(DataGridView1.Rows(loopvar).Cells("remarks").Value, "'", "")))
                        End If
                    End If
                Next

                ' The gathered remarks are cut to 200 characters before they go into the balancing
                ' line.
                If Len(remarks) > 200 Then
                    remarks = Mid(remarks, 1, 200)
                End If
                If dbamount <> cramount Then
                    mtranno = 0
                    acct_str = acct_str & "Insert Into gltran(brancode,vochtype,vochno,tranno,"
                    acct_str = acct_str & "vochdate,acctcode,refno,remarks,amount,drcrtype,drcrsign,"
                    acct_str = acct_str & "dramount,cramount,projcode,projdesc,acctcorr,"
                    acct_str = acct_str & "iscancel) "
                    acct_str = acct_str & "Values(" & Val(brancode.Text) & ",'" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "'," & mtranno & ","
                    acct_str = acct_str & "'" & Format(vochdate.Value, sDtQuery) & "',"
                    acct_str = acct_str & "'" & SqlText(corrcode.Text) & "',"
                    acct_str = acct_str & "'" & SqlText(vochno.Text) & "',"
                    acct_str = acct_str & "'" & SqlText(Trim(Replace(remarks, "'", ""))) & "',"
                    acct_str = acct_str & Str(Math.Abs(dbamount - cramount)) & ","
                    If dbamount >= cramount Then
                        acct_str = acct_str & "'C',-1,"
                        acct_str = acct_str & "0," & Str(Math.Abs(dbamount - cramount)) & ","
                    Else
                        acct_str = acct_str & "'D',1,"
                        acct_str = acct_str & Str(Math.Abs(dbamount - cramount)) & ",0,"
                    End If
                    acct_str = acct_str & "0,'','',"
                    acct_str = acct_str & "0);"
                End If
            End With
        End If

        ' Existing lines are replaced only when at least one grid row qualified. With an empty
        ' batch, the voucher's current gltran rows are left as they are.
        If Len(Trim(acct_str)) > 0 Then
            ' The swap runs in three steps: flag the old lines iscancel=1, insert the new ones
            ' with iscancel=0, then delete whatever is still flagged. This way the old lines are
            ' removed only after the new batch succeeds.
            mQuery = "update gltran set iscancel=1 "
            mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, acct_str)
            If Len(Trim(mErrMessage)) > 0 Then
                Dim acct_str2, restore_errMessage As String
                ' If the batch fails, the old lines are un-flagged so the voucher keeps its
                ' previous lines. The message shows both the batch error and any error from this
                ' restore.
                acct_str2 = "update gltran set iscancel=0 "
                acct_str2 = acct_str2 & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                restore_errMessage = exec_sql(dsnCompType, dsnCompStr, acct_str2)
                MsgBox(acct_str & " - " & mErrMessage & " " & restore_errMessage)
                Exit Sub
            End If
            mQuery = "Delete From gltran Where iscancel=1 "
            mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
        End If
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Every save removes all gltranlink rows for this voucher, again by flagging them
            ' first and then deleting the flagged rows.
            mQuery = "update gltranlink set iscancel=1 "
            mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
            If Len(Trim(mErrMessage)) <= 0 Then
                mQuery = "Delete From gltranlink Where iscancel=1 "
                mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) > 0 Then
                    MsgBox(mQuery & " - " & mErrMessage)
                    Exit Sub
                End If
            End If
        End If
        ' The upload runs only when attachments are enabled and mSaveDoc is set. The flag is
        ' cleared first, so a later save does not upload again even if this upload fails.
        If sdocs_attachments >= 1 Then
            If mSaveDoc = True Then
                mSaveDoc = False
                Me.Cursor = Cursors.WaitCursor

                If File.Exists(sStartupPath & "\documents\" & Trim(docname.Text)) Then
                    Dim ftp_docname As String
                    ' The remote name is prefixed with branch, type and number, so files with the
                    ' same name on different vouchers do not overwrite each other.
                    ftp_docname = Trim(brancode.Text) & "_" & Trim(vochtype.Text) & "_" & Trim(vochno.Text) & "_" & Trim(docname.Text)
                    sErrMessage = UploadFile(sStartupPath & "\documents\" & Trim(docname.Text), MFTP_HostName_Docs & "/" & ftp_docname, MFTP_UserName_Docs, MFTP_Password_Docs)
                    Me.Cursor = Cursors.Default
                    If Len(Trim(sErrMessage)) <= 0 Then
                        MsgBox("Backup File [" & sStartupPath & "\documents\" & Trim(docname.Text) & "] successfully uploaded to ftp.......")
                    Else
                        MsgBox(sErrMessage)
                    End If
                End If
                ' Puts the cursor back even when the local file does not exist and no upload was
                ' attempted.
                Me.Cursor = Cursors.Default
            End If
        End If
        '===========================================================


        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            ' Keeps the corresponding code and date of the saved voucher in form-wide fields; this
            ' happens only after a save with no error text.
            mCorrCode = Trim(corrcode.Text)
            mCurrDate = vochdate.Value

            ' Leaves add mode and reloads the form through RefrForm and ActiForm.
            AddMode = Nothing
            CurRec = VariantType.Null
            Call RefrForm()
            Call ActiForm()
        End If
    End Sub
    ''' <summary>
    ''' Throws away unsaved edits by leaving add mode and reloading the voucher through InitReco.
    ''' </summary>
    Private Sub cmdrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRev.Click

        CurRec = Nothing
        AddMode = Nothing
        Call InitReco()
    End Sub

    ''' <summary>
    ''' Moves to the previous voucher of the same branch and type, meaning the largest vochno below
    ''' the current one. The comparison is on text, so "10" sorts before "9".
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        TabControl1.SelectedTab = TabPage1
        Dim lastno As String
        lastno = ""
        mQuery = "select max(vochno) as vochno "
        mQuery = mQuery & "From glmast Where brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(vochtype.Text) & "' and vochno<'" & SqlText(vochno.Text) & "' "
        ' When sReportLimitDays is non-zero, only vouchers within that many days of now are
        ' searched. With 30, for example, older vouchers cannot be reached this way.
        If sReportLimitDays <> 0 Then
            Dim st_date As Date
            st_date = Now.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(st_date, sDtQuery) & "' "
        End If
        Dim iReco As DataTable
        iReco = getdata(dsnCompType, dsnCompStr, mQuery)
        If iReco.Rows.Count > 0 Then
            ' max() returns one row holding DBNull when nothing matches, which becomes "". The
            ' form then stays on the current voucher.
            lastno = IIf(IsDBNull(iReco.Rows(0).Item("vochno")) = True, "", iReco.Rows(0).Item("vochno"))
        End If

        If Len(Trim(lastno)) <> 0 Then
            vochno.Text = lastno
            AddMode = Nothing
            Call InitReco()
        End If
    End Sub

End Class
