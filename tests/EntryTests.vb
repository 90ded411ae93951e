''' <summary>Entering, saving, editing, copying and cancelling vouchers.</summary>
Public Class EntryTests
    Inherits ScreenTest

    Private Shared Function Lines(ByVal type As String, ByVal no As String) As String
        Return Value("select group_concat(concat(tranno,' ',acctcode,' ',drcrtype,' ',amount) order by tranno separator '|') from gltran where brancode=1 and vochtype='" & type & "' and vochno='" & no & "'")
    End Function

    <Fact>
    Public Sub New_voucher_takes_numbered_rows_and_totals_them()
        Open("RV")
        frm.cmdNew.PerformClick()
        ' A new voucher shows **NEW** until it is saved. It takes today's date and the default
        ' counter account with its current balance.
        Assert.Equal({"**NEW**", Today.ToString("yyyyMMdd"), "1001", "Bank Current Account", "630.00"},
                     {frm.vochno.Text, frm.vochdate.Value.ToString("yyyyMMdd"), frm.corrcode.Text, frm.corrdesc.Text, frm.closbal.Text})
        AddLine("4001", "100")
        AddLine("5001", "25.5")
        ' Lines are numbered 1, 2, ... as they are added. After a deletion the remaining line
        ' moves to row 0 and the total drops to 25.50.
        Assert.Equal({"1", "2"}, {Cell(0, "tranno"), Cell(1, "tranno")})
        Assert.Equal("125.50", frm.TotAmount.Text)
        frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells("acctcode")
        frm.BDel.PerformClick()
        Assert.Equal("5001", Cell(0, "acctcode"))
        Assert.Equal("25.50", frm.TotAmount.Text)
        frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells("amount")
        frm.Activate()
        frm.DataGridView1.Focus()
        frm.DataGridView1.BeginEdit(True)
        frm.DataGridView1.EditingControl.Text = ""
        ' The expected -1.5 means that x and a are refused while - and . pass, as FilterKey does
        ' for a numeric column with AllowMinus and AllowDecimal set.
        InLoop(Sub() SendKeys.Send("x-1a.5"))
        Assert.Equal("-1.5", frm.DataGridView1.EditingControl.Text)
    End Sub

    <Theory>
    <InlineData("RV", "00000003", "0 1001 D 200.00|1 5001 C 200.00")>
    <InlineData("PV", "00000002", "0 1001 C 200.00|1 5001 D 200.00")>
    Public Sub Save_writes_the_voucher_and_shows_it_again(ByVal type As String, ByVal no As String, ByVal stored As String)
        Afternoon()
        Open(type)
        frm.cmdNew.PerformClick()
        AddLine("5001", "200")
        frm.cheqno.Text = "777"
        Save()
        Assert.Empty(Messages)
        Assert.Equal(no, frm.vochno.Text)
        Assert.Equal(stored, Lines(type, no))
        Assert.Equal("777 ADMIN", Value("select concat(cheqno,' ',entruser) from glmast where vochtype='" & type & "' and vochno='" & no & "'"))
        IsNow("yyyyMMdd HH:mm", Value("select entrdttm from glmast where vochtype='" & type & "' and vochno='" & no & "'"))
        IsNow("yyyyMMdd HH:mm", Value("select updtdttm from glmast where vochtype='" & type & "' and vochno='" & no & "'"))
        ' After saving, the screen is back in browse mode with New enabled and Save disabled.
        Assert.True(frm.cmdNew.Enabled And Not frm.cmdSav.Enabled)
        Assert.Equal({"5001", "200.00", "200.00", "ADMIN"}, {Cell(0, "acctcode"), Cell(0, "amount"), frm.TotAmount.Text, frm.entruser.Text})
    End Sub

    <Fact>
    Public Sub Save_warns_of_an_empty_counter_account_and_saves_once_it_is_filled()
        Open("RV")
        frm.cmdNew.PerformClick()
        AddLine("5001", "10")
        frm.corrcode.Text = ""
        Save()
        ' The refused save keeps the **NEW** number. Once the code is filled, the second save adds
        ' no message and takes 00000003.
        Assert.Equal({"Enter proper corresponding Code, save will not process further"}, Messages)
        Assert.Equal("**NEW**", frm.vochno.Text)
        frm.corrcode.Text = "1001"
        Save()
        Assert.Equal(1, Messages.Count)
        Assert.Equal("00000003", frm.vochno.Text)
    End Sub

    <Fact>
    Public Sub Save_refuses_a_date_outside_the_open_period_or_in_a_posted_one()
        Open("RV")
        frm.cmdNew.PerformClick()
        AddLine("5001", "10")
        frm.vochdate.Value = Today.AddYears(-2)
        Save()
        ' The first save falls outside the open period. Posting up to today then blocks the second
        ' save, which reports the same message the delete check uses.
        Sql("update adposting set postdate=date_format(curdate(),'%Y%m%d')")
        frm.vochdate.Value = Today
        Save()
        Assert.Equal({"Invalid Date", "Cannot delete transactions in Posted Period"}, Messages)
        ' The header count stays at 3, so neither refused save inserted anything.
        Assert.Equal("3", Value("select count(*) from glmast"))
    End Sub

    <Fact>
    Public Sub Leaving_the_counter_account_checks_its_code()
        Open("RV")
        frm.cmdNew.PerformClick()
        ' Each code is checked when focus leaves the box. 9999 is unknown and 1100 is a control
        ' account, and each raises one message. 5001 fills its description and its balance of
        ' debits less credits.
        For Each code As String In {"9999", "1100", "5001"}
            frm.corrcode.Focus()
            frm.corrcode.Text = code
            Answer(Sub() frm.cheqno.Focus())
        Next
        Assert.Equal({"Invalid Code, Please re-enter correct one!", "It is a Control Account, cannot enter direct entry in this Account!"}, Messages)
        Assert.Equal({"Office Expenses", "50.00"}, {frm.corrdesc.Text, frm.closbal.Text})
    End Sub

    <Fact>
    Public Sub Typed_grid_codes_fill_descriptions_or_report_in_the_status_bar()
        Open("RV")
        frm.cmdNew.PerformClick()
        frm.BAdd.PerformClick()
        ' Codes typed in the grid report in the status bar instead of a message box, and a valid
        ' code clears it.
        TypeCell(0, "acctcode", "4001")
        TypeCell(0, "projcode", "20")
        Assert.Equal({"Sales Income", "Web Shop", ""}, {Cell(0, "acctdesc"), Cell(0, "projdesc"), Trim(frm.txtMessage.Text)})
        TypeCell(0, "acctcode", "9999")
        Assert.Equal("Invalid Code, please enter a valid one!", frm.txtMessage.Text)
        TypeCell(0, "acctcode", "1100")
        Assert.Equal("Entry is not allowed in Control Account!", frm.txtMessage.Text)
    End Sub

    <Fact>
    Public Sub Edit_replaces_the_lines_in_a_comma_decimal_culture()
        Sql("update glmast set vochdate=curdate() where vochtype='RV' and vochno='00000002'")
        Globalization.CultureInfo.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Open("RV", "00000002")
        frm.cmdEdt.PerformClick()
        TypeCell(0, "amount", "600.5")
        ' 500 is replaced by 600.5, and 600.5 - 50 = 550.5. The expected text follows the de-DE
        ' format, while the stored amounts keep a decimal point.
        Assert.Equal(550.5.ToString("#,##0.00"), frm.TotAmount.Text)
        Save()
        Assert.Empty(Messages)
        Assert.Equal("0 1001 D 550.50|1 4001 C 600.50|2 5001 D 50.00", Lines("RV", "00000002"))
    End Sub

    <Fact>
    Public Sub Copy_saves_the_same_lines_under_the_next_unused_number()
        Sql("update glmast set vochdate=curdate() where vochtype='RV' and vochno='00000002';" &
            "insert into glmast(brancode,vochtype,vochno,vochdate,corrcode,iscancel) values(1,'RV','00000009','2026-02-01','1001',1)")
        Open("RV", "00000002")
        frm.cmdCopy.PerformClick()
        Save()
        Assert.Equal("00000010", frm.vochno.Text)
        Assert.Equal("0 1001 D 450.00|1 4001 C 500.00|2 5001 D 50.00", Lines("RV", "00000010"))
        ' Prev still reaches the cancelled voucher, so cancelled vouchers stay browsable.
        frm.cmdPrev.PerformClick()
        Assert.Equal("00000009", frm.vochno.Text)
    End Sub

    <Fact>
    Public Sub Delete_cancels_the_voucher_after_Yes()
        Sql("update glmast set vochdate=curdate() where vochtype='RV' and vochno='00000002'")
        Afternoon()
        Open("RV", "00000002")
        ' Answer replies to the confirmation prompt before the cancellation message appears.
        Answer(Sub() frm.cmdDel.PerformClick())
        Assert.Equal({"Are You Sure, Delete this document ?", "Document Cancelled Seccessfully!"}, Messages)
        Assert.Equal("1 ADMIN", Value("select concat(iscancel,' ',cancuser) from glmast where vochtype='RV' and vochno='00000002'"))
        ' The cancel stamp is expected in yyyy-MM-dd HH:mm, unlike the yyyyMMdd entry stamps.
        IsNow("yyyy-MM-dd HH:mm", Value("select cancdttm from glmast where vochtype='RV' and vochno='00000002'"))
        ' A minimum of 1 means that every line of the voucher was cancelled along with its header.
        Assert.Equal("1", Value("select min(iscancel) from gltran where vochtype='RV' and vochno='00000002'"))
        frm.cmdNext.PerformClick()
        frm.cmdNext.PerformClick()
        Assert.Equal("00000002", frm.vochno.Text)
        Assert.True(frm.isCancel.Visible)
        ' A cancelled voucher shows its flag and can no longer be edited, deleted or previewed.
        Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled Or frm.cmdPrvw.Enabled)
    End Sub

    <Fact>
    Public Sub Delete_is_refused_once_the_period_is_posted()
        Sql("update glmast set vochdate=curdate() where vochtype='RV' and vochno='00000002'")
        Open("RV", "00000002")
        ' Posting after opening shows that the check runs when Delete is clicked, not when the
        ' voucher is loaded.
        Sql("update adposting set postdate=date_format(curdate(),'%Y%m%d')")
        Answer(Sub() frm.cmdDel.PerformClick())
        Assert.Equal({"Cannot delete transactions in Posted Period"}, Messages)
        Assert.Equal("0", Value("select iscancel from glmast where vochtype='RV' and vochno='00000002'"))
    End Sub

    <Fact>
    Public Sub A_voucher_dated_in_the_posted_period_is_locked()
        Open("RV", "00000001")
        Assert.True(frm.islocked.Visible)
        Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled)
        ' A locked voucher can still be previewed.
        Assert.True(frm.cmdPrvw.Enabled)
    End Sub
End Class
