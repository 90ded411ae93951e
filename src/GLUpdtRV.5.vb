' Handles the entry grid, totals, printing, voucher lookup and attached document of a voucher form
' in the GLUpdtRV class. Datagridupdate runs for the grid's current cell: it can open a lookup or
' date picker, validates account and project codes against the database, fills in their
' descriptions, shows any error in txtMessage and then calls RefrTotal. The AddMode field gates
' editing: grid validation and clearing the document name happen only when it is at least 1, and a
' voucher lookup resets it. The attachment name travels through docname, which PickFile_Click
' fills and cmdView_Click reads to build a web address.
Imports System.Windows.Forms.DataGridView
Imports MySql.Data.MySqlClient
Imports AccPac.Database

Partial Public Class GLUpdtRV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the form is in add or edit mode (AddMode &gt;= 1), the grid is editable
    ''' and it has at least one row. M_RowIndex is read only in the project check further down.
    ''' </summary>
    Private Sub Datagridupdate(ByVal M_RowIndex As Double, ByVal MIs_HelpKey As Boolean, ByVal MIsEdit As Boolean)
        If AddMode >= 1 And DataGridView1.ReadOnly = False And DataGridView1.RowCount > 0 Then
            ' Both messages are reset to a single space so that a cell that now passes clears an
            ' earlier error.
            txtMessage.Text = " "
            mErrMessage = " "
            With DataGridView1
                ' When the help key is set, a lookup is shown for the current column first. The
                ' validation below then runs on the same column, so a code picked from a lookup is
                ' checked at once.
                If MIs_HelpKey = True Then
                    Select Case UCase(.Columns(.CurrentCell.ColumnIndex).Name)
                        Case "ACCTCODE"
                            DataGridView1.CurrentRow.Cells("acctcode").Value = HelpShow("acctcode", Me.Name, "", "acctcode", Val(brancode.Text), "")
                        Case "REFDATE"
                            ' The flag is cleared before the picker opens, and the cell is written
                            ' only if it is true afterwards. A true value left over from an
                            ' earlier pick therefore cannot write an old date again.
                            SelectPickDate = False
                            Dim obj As New ADPickDate
                            With obj
                                .ShowDialog()
                            End With
                            If SelectPickDate Then
                                ' The picked date is stored as eight digits, year first, with no
                                ' separators.
                                DataGridView1.CurrentRow.Cells("REFDATE").Value = Format(sPickDate, "yyyyMMdd")
                            End If
                        Case "PROJCODE"
                            DataGridView1.CurrentRow.Cells("projcode").Value = HelpShow("projcode", Me.Name, "", "projcode", Val(brancode.Text), "")
                        Case "LOCACODE"
                            DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", Val(brancode.Text), "")
                        Case "ITEMCODE"
                            DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", Val(brancode.Text), "")
                        Case "REFITEMCODE"
                            DataGridView1.CurrentRow.Cells("refitemcode").Value = HelpShow("refitemcode", Me.Name, "", "refitemcode", Val(brancode.Text), "")
                        Case "PKNGUNIT"
                            ' This lookup is keyed on unit code and unit description rather than
                            ' on the column's own name.
                            DataGridView1.CurrentRow.Cells("pkngunit").Value = HelpShow("unitcode", Me.Name, "", "unitdesc", Val(brancode.Text), "")
                        Case "PCTRCODE"
                            DataGridView1.CurrentRow.Cells("PCTRCODE").Value = HelpShow("PCTRCODE", Me.Name, "", "PCTRCODE", Val(brancode.Text), "")
                    End Select
                    .Focus()
                End If
                ' Validation is chosen by the current column's name. Columns with an H_ prefix
                ' first open their lookup and then run the same check as the plain column.
                Select Case UCase(.Columns(.CurrentCell.ColumnIndex).Name)
                    Case "ACCTCODE"
                        Dim mySqlMod As DataTable
                        mQuery = "Select * from glaccts "
                        mQuery &= "where (iscancel is null or iscancel<=0) "
                        mQuery &= "and (inactive is null or inactive<=0) "
                        ' Matches only accounts of the form's branch that are not cancelled or
                        ' inactive. A null flag counts as active. In the entered code, backslashes
                        ' are doubled and single quotes are doubled before it is placed in the
                        ' quoted literal.
                        mQuery &= "and brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("acctcode").Value & "", "\", "\\"), "'", "''") & "' "
                        mySqlMod = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        If mySqlMod.Rows.Count > 0 Then
                            If IsDBNull(mySqlMod.Rows(0)("acctcode")) Then
                                ' A blank cell is not an error. Only a non-empty code that finds
                                ' no row sets the message.
                                If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    Beep()
                                End If
                            Else
                                ' The description is filled in even when the account is then
                                ' rejected as a control account.
                                DataGridView1.CurrentRow.Cells("acctdesc").Value = IIf(IsDBNull(mySqlMod.Rows(0)("acctdesc")), "", mySqlMod.Rows(0)("acctdesc"))
                                ' Accounts whose ctrldetl is 1 or lower are refused. Val turns a
                                ' blank or non-numeric value into 0, so such an account is refused
                                ' too.
                                If Val(mySqlMod.Rows(0)("ctrldetl")) <= 1 Then
                                    mErrMessage = "Entry is not allowed in Control Account!"
                                    Beep()
                                End If
                            End If
                        Else
                            If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        End If
                    Case "H_ACCTCODE"
                        DataGridView1.CurrentRow.Cells("acctcode").Value = HelpShow("acctcode", Me.Name, "", "acctcode", Val(brancode.Text), "")
                        Dim mySqlMod As DataTable
                        mQuery = "Select * from glaccts "
                        mQuery &= "where (iscancel is null or iscancel<=0) "
                        mQuery &= "and (inactive is null or inactive<=0) "
                        ' Same query and checks as the plain ACCTCODE column. Here, though, it
                        ' runs on the code the lookup just returned.
                        mQuery &= "and brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("acctcode").Value & "", "\", "\\"), "'", "''") & "' "
                        mySqlMod = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        If mySqlMod.Rows.Count > 0 Then
                            If IsDBNull(mySqlMod.Rows(0)("acctcode")) Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    Beep()
                                End If
                            Else
                                DataGridView1.CurrentRow.Cells("acctdesc").Value = IIf(IsDBNull(mySqlMod.Rows(0)("acctdesc")), "", mySqlMod.Rows(0)("acctdesc"))
                                If Val(mySqlMod.Rows(0)("ctrldetl")) <= 1 Then
                                    mErrMessage = "Entry is not allowed in Control Account!"
                                    Beep()
                                End If
                            End If
                        Else
                            ' Appending "" lets a Nothing cell trim to an empty string, so an
                            ' empty lookup result raises no error.
                            If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value & "")) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        End If
                    Case "PROJCODE"
                        Dim mySqlMod As DataTable
                        mQuery = "Select * from glprojects "
                        ' The project code goes through Val, so it is compared as a number: "12A"
                        ' is looked up as 12 and a blank cell as 0.
                        mQuery &= "where (iscancel is null or iscancel<=0) and projcode=" & Val(DataGridView1.CurrentRow.Cells("projcode").Value) & " "
                        mySqlMod = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        If mySqlMod.Rows.Count > 0 Then
                            If IsDBNull(mySqlMod.Rows(0)("projcode")) Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    Beep()
                                End If
                            Else
                                DataGridView1.CurrentRow.Cells("projdesc").Value = IIf(IsDBNull(mySqlMod.Rows(0)("projdesc")), "", mySqlMod.Rows(0)("projdesc"))
                            End If
                        Else
                            If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        End If
                    Case "H_PROJCODE"
                        ' Same check as PROJCODE, run on the code just picked in the lookup.
                        DataGridView1.CurrentRow.Cells("projcode").Value = HelpShow("projcode", Me.Name, "", "projcode", Val(brancode.Text), "")
                        Dim mySqlMod As DataTable
                        mQuery = "Select * from glprojects "
                        mQuery &= "where (iscancel is null or iscancel<=0) and projcode=" & Val(DataGridView1.CurrentRow.Cells("projcode").Value) & " "
                        mySqlMod = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        If mySqlMod.Rows.Count > 0 Then
                            If IsDBNull(mySqlMod.Rows(0)("projcode")) Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    Beep()
                                End If
                            Else
                                DataGridView1.CurrentRow.Cells("projdesc").Value = IIf(IsDBNull(mySqlMod.Rows(0)("projdesc")), "", mySqlMod.Rows(0)("projdesc"))
                            End If
                        Else
                            If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        End If
                    Case "H_REFNO"
                        ' The row's account code is read through Val, so a blank or non-numeric
                        ' cell lists the references of account 0.
                        DataGridView1.CurrentRow.Cells("refno").Value = HelpShow("SALES_REFNO", Me.Name, "", "RefNo", Val(DataGridView1.CurrentRow.Cells("acctcode").Value & ""), "")
                    Case "H_REFDATE"
                        SelectPickDate = False

                        Dim obj As New ADPickDate
                        With obj
                            .ShowDialog()
                        End With
                        If SelectPickDate Then
                            DataGridView1.CurrentRow.Cells("REFDATE").Value = Format(sPickDate, "yyyyMMdd")
                        End If

                    Case "H_REMARKS"
                        ' Copies the row's remarks into the separate remarks editor and shows it.
                        ' Button1_Click writes the edited text back.
                        remarks.Text = DataGridView1.CurrentRow.Cells("remarks").Value
                        ShowRemarks.Visible = True
                        remarks.Focus()
                    Case "H_PROJCODE"
                        DataGridView1.CurrentRow.Cells("projcode").Value = HelpShow("projcode", Me.Name, "", "projcode", Val(brancode.Text), "")
                        Dim mySqlMod As DataTable
                        mQuery = "Select * from glprojects "
                        mQuery &= "where (iscancel is null or iscancel<=0) "
                        mQuery &= "and projcode=" & Val(DataGridView1.CurrentRow.Cells("projcode").Value) & " "
                        mySqlMod = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        If mySqlMod.Rows.Count > 0 Then
                            If IsDBNull(mySqlMod.Rows(0)("projcode")) Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            Else
                                DataGridView1.CurrentRow.Cells("projdesc").Value = IIf(IsDBNull(mySqlMod.Rows(0)("projdesc")), "", mySqlMod.Rows(0)("projdesc"))
                            End If
                        Else
                            If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        End If
                End Select
                ' Whatever message the checks above left is shown. If no check failed, it is the
                ' single space set earlier.
                txtMessage.Text = mErrMessage
            End With
            ' The total is recomputed after every cell update, whether or not the check passed.
            RefrTotal()
        End If
    End Sub

    ''' <summary>
    ''' Sums the amount column of all grid rows into TotAmount. TotAmount also holds the running
    ''' total between steps.
    ''' </summary>
    Private Sub RefrTotal()
        Dim i As Integer
        ' Any error in the loop is skipped, such as a value that cannot be converted. The total
        ' then reflects whatever rows were added before and after it.
        On Error Resume Next
        TotAmount.Text = 0
        For i = 0 To DataGridView1.Rows.Count - 1
            ' Rows with a null amount add nothing. The GoTo only jumps to the next iteration.
            If IsDBNull(DataGridView1.Rows(i).Cells("amount").Value) Then
                GoTo Continues_Update
            Else
                ' The amount is turned into text with the ci culture and its thousands commas are
                ' removed before Val reads it. For example, "1,200.50" becomes 1200.5. Str returns
                ' the running sum as text, with a leading space for positive values, which Val
                ' reads back on the next row.
                TotAmount.Text = Str(Val(TotAmount.Text) + Val(Replace(Convert.ToString(DataGridView1.Rows(i).Cells("amount").Value, ci), ",", "")))
            End If
Continues_Update:
        Next i
        ' Final formatting: cells of "1,200.50" and 300 give "1,500.50", and no rows give "0.00".
        TotAmount.Text = Format(Val(TotAmount.Text), "#,##0.00")
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Closes the remarks editor and stores its trimmed text in the current row.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowRemarks.Visible = False
        DataGridView1.CurrentRow.Cells("REMARKS").Value = Trim(remarks.Text)
        DataGridView1.Focus()
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call RefrPrnt(2)

    End Sub

    ''' <summary>
    ''' Opens a voucher-number lookup filtered by the form's voucher type and branch.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        TabControl1.SelectedTab = TabPage1
        Dim mStr As String = ""
        mStr = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", Val(brancode.Text), "")
        ' A non-zero length counts as True, so an empty or blank choice leaves the form unchanged.
        If Len(Trim(mStr)) Then
            vochno.Text = mStr
            ' AddMode is reset to its default value before InitReco runs with the chosen voucher
            ' number in vochno.
            AddMode = Nothing
            InitReco()
        End If
    End Sub

    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw.Click

        Call RefrPrnt(1)

    End Sub

    ''' <summary>
    ''' Switches to the first tab and builds the voucher as HTML under a wait cursor. It then shows
    ''' the HTML in a modal report window that also receives the branch, voucher type and number.
    ''' The destout argument is not read.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        Dim mHtml As String = ""
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.WaitCursor
        mHtml = ConvertToHtml()
        Me.Cursor = Cursors.Default

        Dim obj As New ShowHTMLRpt
        With obj
            .brancode.Text = brancode.Text
            .doctype.Text = vochtype.Text
            .docno.Text = vochno.Text
            .WebBrowser1.DocumentText = mHtml
            .ShowDialog()
        End With


    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick any file and copies it into a documents folder under sStartupPath,
    ''' overwriting a file of the same name. Only the bare file name is kept in docname.
    ''' </summary>
    Private Sub PickFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickFile.Click
        Dim OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
        Dim intCnt As Integer
        ' mSaveDoc is set before the dialog opens, so it stays True even if the user cancels.
        mSaveDoc = True
        Dim strFileName As String = ""
        Dim strFileNameTo As String
        ' Errors while the dialog is set up and shown are skipped. Error trapping is switched back
        ' on before the folder is created and the file copied.
        On Error Resume Next


        strFileName = ""
        OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        OpenFileDialog1.InitialDirectory = Trim(strFileName)
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.CheckPathExists = True
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            strFileName = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        On Error GoTo 0

        strFileNameTo = ""
        If Len(Trim(strFileName)) Then

            ' The documents folder is created on first use so that the copy below has a target.
            If My.Computer.FileSystem.DirectoryExists(sStartupPath & "\" & "documents") = False Then
                My.Computer.FileSystem.CreateDirectory(sStartupPath & "\" & "documents")
            End If


            ' Walks back to the last backslash or slash to keep only the file name.
            ' "C:\scans\inv 7.pdf" and "/home/scans/inv 7.pdf" give "inv 7.pdf".
            For intCnt = Len(strFileName) To 1 Step -1
                If Mid(strFileName, intCnt, 1) = "\" Or Mid(strFileName, intCnt, 1) = "/" Then
                    Exit For
                End If
                strFileNameTo = Mid(strFileName, intCnt, 1) & strFileNameTo
            Next

            docname.Text = strFileNameTo
            My.Computer.FileSystem.CopyFile(strFileName, sStartupPath & "\documents\" & strFileNameTo, True)

        End If
        ' docname ends up holding the bare file name, or an empty string if the chosen name was
        ' blank.
        docname.Text = strFileNameTo


    End Sub

    ''' <summary>
    ''' Opens the attached document through the web address in MWeb_URL_Docs, using the system's
    ''' default handler for that address.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Dim strfileName, strurl As String

        If Len(Trim(docname.Text)) Then

            ' The stored name is branch, voucher type, voucher number and document name joined by
            ' underscores. For example, branch 1, type JV, number 25 and "inv.pdf" give
            ' "1_JV_25_inv.pdf".
            strfileName = Trim(brancode.Text) & "_" & Trim(vochtype.Text) & "_" & Trim(vochno.Text) & "_" & Trim(docname.Text)

            strurl = MWeb_URL_Docs & strfileName
            Process.Start(strurl)

        End If
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' The attachment name can be cleared only in add or edit mode. Outside that mode the
        ' button does nothing.
        If AddMode >= 1 Then
            docname.Text = ""
        End If
    End Sub

End Class
