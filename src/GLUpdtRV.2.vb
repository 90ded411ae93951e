' Runs a voucher-entry form for general-ledger receipts and payments: it loads a voucher header
' from glmast by branch, type and number, and switches between browsing and adding or editing. Two
' shared state values drive everything: AddMode (0 browse, 1 add or edit) and CurRec (0 nothing
' loaded, 1 a matching record exists). Empty and Null are the VariantType members 0 and 1 through
' the Imports. Most actions set these values and then call InitReco, which runs RefrForm to fill
' the fields and ActiForm to set which controls are enabled, which in turn calls ButtRefr for the
' toolbar buttons.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.VariantType
Partial Public Class GLUpdtRV
    Inherits System.Windows.Forms.Form

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim Result As Boolean
        ' WParam carries the virtual key code without modifier bits, so Enter is caught here
        ' whether or not Shift or Ctrl is held.
        Select Case CType(msg.WParam.ToInt32(), Keys)
            Case Keys.Enter
                ' Enter is turned into Tab for common input controls, so Enter moves focus to the
                ' next field instead of reaching the form's default button.
                Dim active_ctrl = Me.ActiveControl.GetType().Name.Trim().ToUpper()
                Select Case active_ctrl
                    Case ("NumericUpDown").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("TextBox").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("RadioButton").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("DateTimePicker").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("ComboBox").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("Checkbox").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    Case ("TabControl").ToUpper
                        SendKeys.Send("{tab}") : Return True
                    ' Enter on a SplitContainer matches this empty case, so Result stays False and
                    ' the base handler is not called.
                    Case ("Splitcontainer").ToUpper
                    Case Else
                        Result = MyBase.ProcessCmdKey(msg, keyData)
                End Select
                Return Result
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function

    Private Sub GLUpdtRV_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With Screen.FromControl(Me).WorkingArea
            ' Division by 2 yields a Double that is rounded when assigned to Top and Left, keeping
            ' the form centred on its screen's working area after every resize.
            Me.Top = .Top + ((.Height / 2) - (Me.Height / 2))
            Me.Left = .Left + ((.Width / 2) - (Me.Width / 2))
        End With
    End Sub

    Private Sub GLUpdtRV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mVersion As String = ""
        Dim mDllName As String = Me.GetType.Assembly.GetName.Name
        mDllName = mDllName & ".dll"
        ' The version is read from the DLL file under sComponentPath, not from the loaded
        ' assembly; if that file is missing, the caption ends with an empty version.
        If File.Exists(sComponentPath & "\" & mDllName) Then
            Dim myFileVersionInfo As Object
            myFileVersionInfo = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & mDllName)
            mVersion = myFileVersionInfo.FileVersion.ToString()
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & mVersion

        'set global var for access level of form caller
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        ' sAccess is a positional flag string: character 1 is add, 2 edit, 3 delete and 4 print.
        ' For example, "1101" allows add, edit and print but not delete. A shorter string yields
        ' "" from Mid, so the missing rights are False.
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"

        'Set Initial State on Load
        ActiInit = Empty
        ' Starts in browse mode with no record loaded. Empty is 0 here, and the later checks such
        ' as AddMode >= 1 depend on that.
        CurRec = Empty
        AddMode = Empty
        cmdSwBranch.Visible = True
        cmdSwBranch.Text = sBranCode & " - " & sBranDesc
        brancode.Text = sBranCode
        vochtype.Text = sFormpara
        mCurrDate = Now
        Me.KeyPreview = True

        'Set Default Values to Controls 
        vochdate.Value = Now
        ' The branch's bank code becomes the default corresponding account that RefrForm puts into
        ' a new voucher.
        mCorrCode = getitem(dsnCompType, dsnCompStr, "select bankcode from adsetup where brancode=" & Val(brancode.Text) & " ")

        ' Voucher types RV, CR and BR are receipts, so the corresponding account is debited. Every
        ' other type is treated as a payment and credited.
        If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then
            txtcorrcode.Text = "Debit Account"
            txttotamount.Text = "Total Amount Received : "
        Else
            txtcorrcode.Text = "Credit Account"
            txttotamount.Text = "Total Amount Paid : "
        End If
        Me.SetupGridView()
        ' vochno is cleared before InitReco, so the first refresh finds nothing to look up and
        ' shows an empty form.
        Me.RefrRows()

        'Set initial focus control on table
        Me.InitReco()
        Me.TabControl1.SelectedTab = TabPage1

        'GET DEBTOR ON SPECIFIED LINK MODE
        linkvochno.Text = sLinkDoc
        ' sLinkDoc lets a caller open the form on a given voucher number; when it is blank, the
        ' form stays empty.
        If Len(Trim(linkvochno.Text)) = 0 Then
            'Exit without any invoice number
        Else

            Me.TabControl1.SelectedTab = TabPage1
            vochno.Text = linkvochno.Text
            ' AddMode must be 0 for InitReco to run its lookup and set CurRec for the linked
            ' voucher.
            AddMode = Empty
            Me.InitReco()
        End If
    End Sub

    Private Sub cmdSwBranch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        Dim selBranCode As String
        selBranCode = ""
        ' The branch cannot be switched while adding or editing, so a voucher in progress keeps
        ' its branch.
        If AddMode > 0 Then
            Exit Sub
        End If
        ' HelpShow returns the chosen branch code, or a blank string when nothing is chosen, which
        ' leaves the current branch unchanged.
        selBranCode = HelpShow("brancode", Me.Name, brancode.Text, "brancode", Val(brancode.Text), "")
        If Len(Trim(selBranCode)) <= 0 Then
            Exit Sub
        End If
        brancode.Text = selBranCode
        Dim mBranCode As Integer = Val(brancode.Text)
        Dim mBranDesc As String = getitem(dsnCompType, dsnCompStr, "select brandesc from adbranches where brancode=" & Val(brancode.Text) & "")
        cmdSwBranch.Text = mBranCode & " - " & mBranDesc
        ' The default bank account is reloaded for the new branch so new vouchers there use that
        ' branch's account.
        mCorrCode = getitem(dsnCompType, dsnCompStr, "select bankcode from adsetup where brancode=@p0", mBranCode)
        AddMode = Empty
        CurRec = Empty
        ' vochno is not cleared, so the same number is looked up in the new branch. If it does not
        ' exist there, CurRec stays 0 and the form shows empty.
        Me.InitReco()

    End Sub

    Private Sub RefrRows()
        vochno.Text = ""
    End Sub

    Private Sub InitReco()
        ' The lookup runs only in browse mode. When cmdNew has already set AddMode to 1, this is
        ' skipped and RefrForm fills in the new-voucher defaults.
        If AddMode = Empty Then
            CurRec = Empty
            AddMode = Empty
            If Len(Trim(vochno.Text)) <= 0 Then
            Else
                mQuery = "select a.* "
                mQuery = mQuery + "from glmast a "
                mQuery = mQuery + "where "
                mQuery = mQuery + "a.brancode=" & Val(brancode.Text) & " "
                mQuery = mQuery + "and a.vochtype='" & MySqlHelper.EscapeString(Trim(vochtype.Text)) & "' and a.vochno='" & MySqlHelper.EscapeString(Trim(vochno.Text)) & "' "
                mQuery = mQuery + "order by a.brancode,a.vochtype,a.vochno "
                Dim xst As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                If xst.Rows.Count < 1 Then
                Else
                    ' CurRec becomes 1 (Null) only when a glmast row matches branch, type and
                    ' number. RefrForm and ButtRefr then treat a record as loaded.
                    CurRec = Null
                End If
            End If
        End If
        Me.RefrForm()
        Me.ActiForm()
    End Sub

    Private Sub RefrForm()
        ' And binds tighter than Or, so this reads AddMode = 0 Or (AddMode = 1 And CurRec = 0).
        ' Fields are reset when browsing or starting a new voucher, but not when editing a loaded
        ' one (1, 1), so the loaded values stay.
        If AddMode = Empty Or AddMode = Null And CurRec = Empty Then
            isCancel.Visible = False
            islocked.Visible = False
            mErrMessage = ""
            TotAmount.Text = 0
            corrcode.Text = ""
            corrdesc.Text = ""
            cheqno.Text = ""
            cheqdate.Value = Now
            cheqdrwn.Text = ""
            docname.Text = ""
            ' CurRec can only be 1 here while browsing, because the adding branch of the condition
            ' above requires CurRec = 0.
            If CurRec > 0 Then
                If Len(Trim(vochno.Text)) > 0 Then
                    Call InitPosting()
                    'Load data master
                    mQuery = "select a.* "
                    mQuery = mQuery + "from glmast a "
                    mQuery = mQuery + "where a.brancode=" & Val(brancode.Text) & " "
                    mQuery = mQuery + "and a.vochtype='" & MySqlHelper.EscapeString(Trim(vochtype.Text)) & "' and a.vochno='" & MySqlHelper.EscapeString(Trim(vochno.Text)) & "' "
                    mQuery = mQuery + "order by a.brancode,a.vochtype,a.vochno "
                    Dim xst As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                    If xst.Rows.Count < 1 Then
                    Else
                        If IsDBNull(xst.Rows(0).Item("isCancel")) Then
                            isCancel.Visible = False
                        ElseIf xst.Rows(0).Item("isCancel") <= 0 Then
                            isCancel.Visible = False
                        Else
                            isCancel.Visible = True
                        End If
                        If IsDBNull(xst.Rows(0).Item("islocked")) Then
                            islocked.Visible = False
                        ElseIf xst.Rows(0).Item("islocked") <= 0 Then
                            islocked.Visible = False
                        Else
                            islocked.Visible = True
                        End If
                        entruser.Text = IIf(IsDBNull(xst.Rows(0).Item("entruser")) = True, "", xst.Rows(0).Item("entruser"))
                        entrdttm.Text = IIf(IsDBNull(xst.Rows(0).Item("entrdttm")) = True, "", xst.Rows(0).Item("entrdttm"))
                        updtuser.Text = IIf(IsDBNull(xst.Rows(0).Item("updtuser")) = True, "", xst.Rows(0).Item("updtuser"))
                        updtdttm.Text = IIf(IsDBNull(xst.Rows(0).Item("updtdttm")) = True, "", xst.Rows(0).Item("updtdttm"))
                        cancuser.Text = IIf(IsDBNull(xst.Rows(0).Item("cancuser")) = True, "", xst.Rows(0).Item("cancuser"))
                        cancdttm.Text = IIf(IsDBNull(xst.Rows(0).Item("cancdttm")) = True, "", xst.Rows(0).Item("cancdttm"))
                        'Debtor account(s)
                        corrcode.Text = IIf(IsDBNull(xst.Rows(0).Item("corrcode")) = True, "", xst.Rows(0).Item("corrcode"))
                        cheqno.Text = IIf(IsDBNull(xst.Rows(0).Item("cheqno")) = True, "", xst.Rows(0).Item("cheqno"))
                        ' A null cheque date leaves the value of Now set above.
                        If IsDBNull(xst.Rows(0).Item("cheqdate")) = True Then
                        Else
                            cheqdate.Value = xst.Rows(0).Item("cheqdate")
                        End If

                        cheqdrwn.Text = IIf(IsDBNull(xst.Rows(0).Item("cheqdrwn")) = True, "", xst.Rows(0).Item("cheqdrwn"))

                        vochdate.Value = CDate(xst.Rows(0).Item("vochdate"))
                        If IsDBNull(xst.Rows(0).Item("docname")) = True Then
                            docname.Text = ""
                        Else
                            If Len(Trim(xst.Rows(0).Item("docname"))) <= 0 Then
                                docname.Text = ""
                            Else
                                docname.Text = Trim(xst.Rows(0).Item("docname"))
                            End If
                        End If
                    End If
                End If
            Else
                ' Reached when starting a new voucher. The number shows the placeholder until
                ' saved, and the branch's bank code is pre-filled as the account.
                If AddMode = Null Then
                    'new mode
                    vochno.Text = "**NEW**"
                    vochdate.Value = Now
                    corrcode.Text = mCorrCode
                End If
            End If
        End If
        ' The account description is re-read for whatever corrcode now holds. If no glaccts row
        ' matches in this branch, it stays blank.
        corrdesc.Text = ""
        If Len(Trim(corrcode.Text)) = 0 Then
        Else
            mQuery = "Select * from glaccts where brancode=" & Val(brancode.Text) & " and acctcode='" & MySqlHelper.EscapeString(corrcode.Text) & "' "
            Dim xst As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
            If xst.Rows.Count > 0 Then
                corrdesc.Text = IIf(IsDBNull(xst.Rows(0).Item("acctdesc")) = True, "", xst.Rows(0).Item("acctdesc"))
            End If
        End If
        ' The closing balance is only shown in add or edit mode, so it is only fetched then.
        If AddMode >= 1 Then
            closbal.Text = GetGLBalance(Val(brancode.Text), corrcode.Text)
        End If
        Call PopDataGridView()
        Call RefrTotal()
    End Sub

    Private Sub ActiForm()
        Me.TabControl1.SelectedTab = TabPage1
        ' The posting-period lock is only checked for a loaded record in browse mode that is not
        ' already locked. Dates formatted as yyyyMMdd compare as strings in date order, so a
        ' voucher dated on or before sPostDate is shown as locked.
        If AddMode <= 0 And islocked.Visible = False And CurRec > 0 And Len(Trim(sPostDate)) > 0 Then
            If Strings.Format(vochdate.Value, "yyyyMMdd") <= sPostDate Then
                islocked.Visible = True
            Else
                islocked.Visible = False
            End If
        End If
        ' The voucher date can be changed only while adding or editing, and only when sEdtdateAlow
        ' is at least 1.
        If AddMode >= 1 And sEdtdateAlow >= 1 Then
            vochdate.Enabled = True
        Else
            vochdate.Enabled = False
        End If
        corrcode.ReadOnly = AddMode < 1
        h_corrcode.Enabled = AddMode >= 1

        DataGridView1.ReadOnly = (AddMode < 1)
        ShowRemarks.Visible = False
        BAdd.Enabled = (AddMode >= 1)
        BDel.Enabled = (AddMode >= 1)
        txtclosbal.Visible = (AddMode >= 1)
        closbal.Visible = (AddMode >= 1)
        cheqno.ReadOnly = AddMode < 1
        cheqdate.Enabled = (AddMode >= 1)
        cheqdrwn.ReadOnly = (AddMode < 1)
        ' CurRec 1 with AddMode 1 means an existing voucher is being edited. RefrForm skipped its
        ' balance fetch in this case, so the balance is fetched here.
        If CurRec = Null And AddMode >= 1 Then
            closbal.Text = GetGLBalance(Val(brancode.Text), corrcode.Text)
        End If
        'attachment
        If sdocs_attachments >= 1 Then
            txtdocname.Visible = True
            docname.Visible = True
            PickFile.Visible = True
            cmdClear.Visible = True
            cmdView.Visible = True
            docname.ReadOnly = True
            PickFile.Enabled = AddMode >= 1
            cmdClear.Enabled = AddMode >= 1
            ' Viewing an attachment is allowed only in browse mode, while picking or clearing a
            ' file is allowed only in add or edit mode.
            cmdView.Enabled = AddMode <= 0
        Else
            txtdocname.Visible = False
            docname.Visible = False
            PickFile.Visible = False
            cmdClear.Visible = False
            cmdView.Visible = False
        End If

        If AddMode > 0 Then
            DataGridView1.AllowUserToAddRows = True
        Else

            DataGridView1.AllowUserToAddRows = False
        End If

        Call ButtRefr()
        If AddMode = Empty Then
            ' A grey panel shows browse mode, and a transparent panel shows the form is editable.
            Panel1.BackColor = Color.LightGray
        Else
            Panel1.BackColor = Color.Transparent
            If vochdate.Enabled = True Then vochdate.Focus()
        End If

    End Sub

    Private Sub ButtRefr()
        ' Every button except Exit is disabled first, so each mode only turns on what it allows.
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdPrvw.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdCopy.Enabled = False
        cmdSwBranch.Enabled = False
        If AddMode = Empty Then
            cmdSwBranch.Enabled = True
            cmdNew.Enabled = AlowAdd
            ' Edit and delete need the user's right, a loaded record, and no cancel or lock
            ' marker. For example, a locked voucher with AlowEdt True still gets a disabled Edit
            ' button, while Print stays available unless the voucher is cancelled.
            cmdEdt.Enabled = AlowEdt And (CurRec > 0 And isCancel.Visible = False And islocked.Visible = False)
            cmdDel.Enabled = AlowDel And (CurRec > 0 And isCancel.Visible = False And islocked.Visible = False)
            cmdPrvw.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False)
            cmdCopy.Enabled = AlowAdd And (CurRec > 0)
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
        Else
            ' In add or edit mode only Save and Revert are enabled, and Exit stays enabled from
            ' the reset above.
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Me.TabControl1.SelectedTab = TabPage1
        If AddMode = Empty Then
            ' Copy keeps the loaded header and grid as they are but marks them as a new voucher
            ' with today's date. It calls ActiForm rather than InitReco, so RefrForm does not
            ' clear the copied values.
            vochno.Text = "**NEW**"
            CurRec = Empty
            vochdate.Value = Now
            AddMode = Null
        End If
        Me.ActiForm()
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Me.TabControl1.SelectedTab = TabPage1
        'CREATE NEW RECORD
        If AddMode = Empty Then
            ' AddMode is set before InitReco so the glmast lookup is skipped. With CurRec 0,
            ' RefrForm resets the fields and fills in the new-voucher defaults.
            AddMode = Null
            CurRec = Empty
            Me.InitReco()
        End If
    End Sub
    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        Me.TabControl1.SelectedTab = TabPage1
        'EDIT/MODIFY OLD RECORD
        If AddMode = Empty Then
            ' Edit sets only AddMode and leaves CurRec at 1. Calling just ActiForm keeps the
            ' loaded values and unlocks the fields, and ActiForm fetches the closing balance for
            ' this case.
            AddMode = Null
        End If
        Me.ActiForm()
    End Sub
End Class
