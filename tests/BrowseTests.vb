''' <summary>Opening the screen and browsing stored vouchers.</summary>
Public Class BrowseTests
    Inherits ScreenTest

    ''' <summary>
    ''' Runs once per voucher type. RV names the debited counter account and PV the credited one.
    ''' </summary>
    <Theory>
    <InlineData("RV", "Debit Account", "Total Amount Received : ")>
    <InlineData("PV", "Credit Account", "Total Amount Paid : ")>
    Public Sub Open_shows_caption_branch_and_labels_of_the_type(ByVal type As String, ByVal account As String, ByVal total As String)
        Open(type)
        Assert.Equal("Receipt / Payment Vouchers @ Sample Trading Co. (ADMIN) Ver. ", frm.Text)
        ' The branch button shows the session branch code and the brandesc that StartSession
        ' looked up.
        Assert.Equal("1 - Head Office", frm.cmdSwBranch.Text)
        Assert.Equal(account, frm.txtcorrcode.Text)
        Assert.Equal(total, frm.txttotamount.Text)
    End Sub

    <Fact>
    Public Sub Access_flags_enable_only_the_allowed_buttons()
        StartSession({"RV", "00000002"})
        ' Flags are add, edit, delete, print in that order. "1000" allows only add, which both New
        ' and Copy follow, so Edit, Delete and Preview stay off.
        sAccess = "1000"
        ' The screen is rebuilt after each change because the flags are read when it is shown.
        ShowScreen()
        Assert.True(frm.cmdNew.Enabled And frm.cmdCopy.Enabled)
        Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled Or frm.cmdPrvw.Enabled)
        sAccess = "0111"
        ShowScreen()
        Assert.False(frm.cmdNew.Enabled Or frm.cmdCopy.Enabled)
    End Sub

    <Fact>
    Public Sub Previous_and_Next_browse_stored_vouchers()
        Open("RV")
        ' From an empty number, Next goes to the first stored voucher.
        frm.cmdNext.PerformClick()
        Assert.Equal("00000001", frm.vochno.Text)
        frm.cmdNext.PerformClick()
        Assert.Equal("00000002", frm.vochno.Text)
        Assert.Equal({"1001", "Bank Current Account", "100234", "2026-11-19", "North Bank"},
                     {frm.corrcode.Text, frm.corrdesc.Text, frm.cheqno.Text, frm.cheqdate.Value.ToString("yyyy-MM-dd"), frm.cheqdrwn.Text})
        ' Entry and update stamps show in the yyyyMMdd HH:mm form in which they are stored.
        Assert.Equal({"ADMIN", "20261120 10:15", "CLERK", "20261121 11:40", "", ""},
                     {frm.entruser.Text, frm.entrdttm.Text, frm.updtuser.Text, frm.updtdttm.Text, frm.cancuser.Text, frm.cancdttm.Text})
        Assert.Equal(2, frm.DataGridView1.Rows.Count)
        Assert.Equal({"1", "4001", "Sales Income", "INV-100", "Shop sales", "500.00", "10", "Warehouse Fit-out"},
                     {Cell(0, "tranno"), Cell(0, "acctcode"), Cell(0, "acctdesc"), Cell(0, "refno"), Cell(0, "remarks"), Cell(0, "amount"), Cell(0, "projcode"), Cell(0, "projdesc")})
        ' In an RV the debited line shows negative, so the total is 500 - 50 = 450.
        Assert.Equal("-50.00", Cell(1, "amount"))
        Assert.Equal("450.00", frm.TotAmount.Text)
        frm.cmdNext.PerformClick()
        ' Next on the last voucher stays where it is.
        Assert.Equal("00000002", frm.vochno.Text)
        frm.cmdPrev.PerformClick()
        Assert.Equal("00000001", frm.vochno.Text)
        frm.cmdExt.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Undo_drops_unsaved_changes()
        Open("RV", "00000002")
        frm.cmdEdt.PerformClick()
        frm.cheqno.Text = "999"
        frm.cmdRev.PerformClick()
        ' Undo reloads the stored value and returns to browse mode, where Edit is enabled again.
        Assert.Equal("100234", frm.cheqno.Text)
        Assert.True(frm.cmdEdt.Enabled)
    End Sub

    <Fact>
    Public Sub Report_limit_days_skips_older_vouchers()
        ' Moving 00000002 to five days ago puts it inside a 30-day limit, while the expected
        ' results show that 00000001 lies outside it.
        Sql("update glmast set vochdate=curdate()-interval 5 day where vochtype='RV' and vochno='00000002'")
        StartSession({"RV", "00000002"})
        sReportLimitDays = 30
        ShowScreen()
        frm.cmdPrev.PerformClick()
        ' Prev finds no voucher in range before 00000002 and stays.
        Assert.Equal("00000002", frm.vochno.Text)
        frm.vochno.Text = ""
        ' With the number cleared, Next skips 00000001 and lands on 00000002.
        frm.cmdNext.PerformClick()
        Assert.Equal("00000002", frm.vochno.Text)
    End Sub

    <Fact>
    Public Sub Start_with_a_number_shows_that_voucher_with_the_sign_of_its_type()
        Open("PV", "00000001")
        Assert.Equal("00000001", frm.vochno.Text)
        Assert.Equal({"5002", "120.00"}, {Cell(0, "acctcode"), Cell(0, "amount")})
        Assert.Equal("120.00", frm.TotAmount.Text)
    End Sub

    <Fact>
    Public Sub Enter_moves_to_the_next_field()
        Open("RV")
        frm.cmdNew.PerformClick()
        ' SendKeys goes to the focused control of the active window, so the form is activated and
        ' cheqno is focused first.
        frm.Activate()
        frm.cheqno.Focus()
        InLoop(Sub() SendKeys.Send("{ENTER}"))
        Assert.Same(frm.cheqdate, frm.ActiveControl)
    End Sub
End Class
