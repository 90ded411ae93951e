''' <summary>Lookup lists, find, branch switch and preview.</summary>
Public Class LookupTests
    Inherits ScreenTest

    <Fact>
    Public Sub Find_loads_the_picked_voucher_and_cancel_keeps_the_screen()
        Open("RV")
        ' Find opens a lookup list, and PickRow selects the row whose first column is 00000002 and
        ' confirms it, so that voucher loads with its 450.00 total.
        Answer(Sub() frm.cmdFind.PerformClick(), PickRow("00000002"))
        Assert.Equal({"00000002", "450.00"}, {frm.vochno.Text, frm.TotAmount.Text})
        ' No pick is passed, so the lookup list is closed with Cancel, and the screen must keep
        ' the voucher it already shows.
        Answer(Sub() frm.cmdFind.PerformClick())
        Assert.Equal({"00000002", "450.00"}, {frm.vochno.Text, frm.TotAmount.Text})
    End Sub

    <Fact>
    Public Sub Switch_branch_browses_the_picked_branch()
        ' A branch-2 voucher is added so that Next has a record to browse to after the branch
        ' switch.
        Sql("insert into glmast(brancode,vochtype,vochno,vochdate,corrcode,iscancel) values(2,'RV','00000005',curdate(),'1002',0)")
        Open("RV", "00000002")
        ' Without a pick the branch list is cancelled, so the button still shows branch 1.
        Answer(Sub() frm.cmdSwBranch.PerformClick())
        Assert.Equal("1 - Head Office", frm.cmdSwBranch.Text)
        Answer(Sub() frm.cmdSwBranch.PerformClick(), PickRow("2"))
        Assert.Equal({"2 - City Branch", "2"}, {frm.cmdSwBranch.Text, frm.brancode.Text})
        ' Next now browses the records of branch 2 and reaches the voucher inserted above.
        frm.cmdNext.PerformClick()
        Assert.Equal({"00000005", "City Bank Account"}, {frm.vochno.Text, frm.corrdesc.Text})
        frm.cmdNew.PerformClick()
        Assert.Equal("1002", frm.corrcode.Text)
        ' In add mode, picking branch 1 still leaves the screen on branch 2.
        Answer(Sub() frm.cmdSwBranch.PerformClick(), PickRow("1"))
        Assert.Equal("2", frm.brancode.Text)
    End Sub

    <Fact>
    Public Sub Counter_account_lookup_works_in_add_and_edit_mode_only()
        Open("RV", "00000002")
        ' While browsing, the pick must not change the counter account, which stays 1001.
        Answer(Sub() frm.h_corrcode.PerformClick(), PickRow("5001"))
        Assert.Equal("1001", frm.corrcode.Text)
        frm.cmdEdt.PerformClick()
        Answer(Sub() frm.h_corrcode.PerformClick(), PickRow("5001"))
        ' Focus is moved inside Answer, so any window that opens when the field is left gets
        ' answered instead of blocking.
        Answer(Sub() frm.cheqno.Focus())
        Assert.Equal({"5001", "Office Expenses"}, {frm.corrcode.Text, frm.corrdesc.Text})
        ' F2 on the field opens the same lookup as the button.
        Answer(Sub() Raise(frm.corrcode, "OnKeyDown", New KeyEventArgs(Keys.F2)), PickRow("5002"))
        Assert.Equal("5002", frm.corrcode.Text)
    End Sub

    <Fact>
    Public Sub Grid_lookups_fill_the_row()
        Open("RV")
        frm.cmdNew.PerformClick()
        frm.BAdd.PerformClick()
        TypeCell(0, "acctcode", "")
        ' The account is blank here, and any window the reference lookup opens is cancelled.
        Answer(Sub() ClickCell(0, "h_refno"))
        ' F2 on the grid acts on the current cell, so the account column is selected first.
        frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells("acctcode")
        Answer(Sub() Raise(frm.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.F2)), PickRow("5002"))
        Assert.Equal({"5002", "Travel Expenses"}, {Cell(0, "acctcode"), Cell(0, "acctdesc")})
        Answer(Sub() ClickCell(0, "h_acctcode"), PickRow("4001"))
        Answer(Sub() ClickCell(0, "h_projcode"), PickRow("20"))
        Answer(Sub() ClickCell(0, "h_refno"), PickRow("INV-100"))
        Assert.Equal({"4001", "Sales Income", "20", "Web Shop", "INV-100"},
                     {Cell(0, "acctcode"), Cell(0, "acctdesc"), Cell(0, "projcode"), Cell(0, "projdesc"), Cell(0, "refno")})
        ' The remarks panel is not modal, so no Answer wrapper is needed.
        ClickCell(0, "h_remarks")
        Assert.True(frm.ShowRemarks.Visible)
        frm.remarks.Text = "Paid at the counter"
        frm.Button1.PerformClick()
        Assert.Equal("Paid at the counter", Cell(0, "remarks"))
        Assert.False(frm.ShowRemarks.Visible)
    End Sub

    <Fact>
    Public Sub Preview_shows_the_voucher()
        Open("RV", "00000002")
        Dim shown As String = ""
        Answer(Sub() frm.cmdPrvw.PerformClick(),
               Sub(f)
                   Dim rpt As ShowHTMLRpt = f
                   shown = rpt.brancode.Text & " " & rpt.doctype.Text & " " & rpt.docno.Text
                   rpt.Close()
               End Sub)
        Assert.Equal("1 RV 00000002", shown)
        ' ConvertToHtml is a private instance method, so it is invoked by reflection on the open
        ' screen.
        Dim html As String = GetType(GLUpdtRV).GetMethod("ConvertToHtml", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
        For Each part As String In {"Sample Trading Co.", "Receipt Voucher", "RV - 1-00000002", "Sales Income", "INV-100", "Bank charges", "-50.00", "450.00"}
            Assert.Contains(part, html)
        Next
    End Sub
End Class
