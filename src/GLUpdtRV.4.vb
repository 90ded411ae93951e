' Drives a receipt or voucher entry form for one voucher, kept in glmast and gltran, within a
' branch. cmdNext moves to the next voucher number of the same type and branch, then resets
' AddMode and calls InitReco. SetupGridView builds the detail grid's twelve columns, and
' PopDataGridView rebuilds the grid and fills it with the voucher's lines, signing each amount by
' voucher type. Most input handlers return at once while AddMode is below vbNull (1), so fields
' and the grid can only be edited when AddMode is 1 or more. The handlers share the form fields
' mQuery and mtranno.
Imports System.Math
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class GLUpdtRV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the smallest voucher number above the current one for the same branch and type, and
    ''' loads that voucher.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim mVochNo As String
        Dim dbreader As DataTable
        Dim dbdate As Date

        ' Brings the first tab to the front so the loaded voucher's header is in view.
        TabControl1.SelectedTab = TabPage1

        mVochNo = ""
        'get next vno after vochno in vochtype
        mQuery = "select min(vochno) as vochno From glmast Where brancode=" & Val(brancode.Text) & " and  vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno>'" & Replace(vochno.Text, "'", "''") & "' "
        ' Zero means no date limit. A value of 30 keeps only vouchers dated within the last 30
        ' days from now.
        If sReportLimitDays <> 0 Then
            'condition for fetching only certain days
            dbdate = Now.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(dbdate, sDtQuery) & "' "
        End If
        dbreader = getdata(dsnCompType, dsnCompStr, mQuery)
        ' MIN over no matching rows still returns one row holding NULL, which the IsDBNull check
        ' turns into an empty string.
        If dbreader.Rows.Count <= 0 Then
        Else
            mVochNo = VB.IIf(IsDBNull(dbreader.Rows(0).Item("vochno")), "", dbreader.Rows(0).Item("vochno"))
        End If
        ' When there is no later voucher, the form stays on the current one and nothing is reset.
        If VB.Len(Trim(mVochNo)) = 0 Then Exit Sub
        vochno.Text = mVochNo

        ' vbEmpty is 0, which is below vbNull, so the handlers that check AddMode treat the newly
        ' loaded voucher as not editable.
        AddMode = vbEmpty
        InitReco()
    End Sub

    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        ' Lookups are ignored unless AddMode is at least vbNull (1).
        If AddMode < vbNull Then Exit Sub
        ' HelpShow returns the code to put in the box. The branch number from brancode is passed
        ' to it.
        corrcode.Text = HelpShow("bankcode", Me.Name, corrcode.Text, "acctcode", Val(brancode.Text), "")
        corrcode.Focus()
    End Sub

    ''' <summary>
    ''' F2 opens the same lookup that the button beside the field opens.
    ''' </summary>
    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode < vbNull Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            corrcode.Text = HelpShow("bankcode", Me.Name, corrcode.Text, "acctcode", Val(brancode.Text), "")
            corrcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the corresponding account when focus leaves it, fills in its description and shows
    ''' its balance.
    ''' </summary>
    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        Dim dbreader As DataTable
        If AddMode < vbNull Then Exit Sub
        corrdesc.Text = ""
        ' An empty code skips the lookup but still refreshes the balance.
        If VB.Len(Trim(corrcode.Text)) = 0 Then GoTo checkbal
        mQuery = "Select * from glaccts where brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
        dbreader = getdata(dsnCompType, dsnCompStr, mQuery)
        ' An unknown code leaves the description empty, returns focus to the field and skips the
        ' balance refresh.
        If dbreader.Rows.Count < 1 Then
            MsgBox("Invalid Code, Please re-enter correct one!", MsgBoxStyle.OkOnly)
            corrcode.Focus()
            Exit Sub
        Else
            corrdesc.Text = VB.IIf(IsDBNull(dbreader.Rows(0).Item("acctdesc")), "", dbreader.Rows(0).Item("acctdesc"))
            ' Accounts whose ctrldetl is 1 or less are rejected as control accounts. The
            ' description stays filled in and the balance is not refreshed.
            If Val(dbreader.Rows(0).Item("ctrldetl")) <= 1 Then
                MsgBox("It is a Control Account, cannot enter direct entry in this Account!", MsgBoxStyle.OkOnly)
                corrcode.Focus()
                Exit Sub
            End If
        End If
checkbal:
        ' Runs for valid codes and for empty ones, so an empty code also asks GetGLBalance for a
        ' balance.
        closbal.Text = GetGLBalance(Val(brancode.Text), corrcode.Text)

    End Sub

    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click

        ' Any error raised while the row is added is ignored.
        On Error Resume Next
        With DataGridView1
            ' The new row's first cell gets the next line number, e.g. 3 existing rows give 4. The
            ' empty row for new entries, there while rows may be added, is not counted.
            .Rows.Add(Val(DataGridView1.Rows.Count.ToString) + IIf(.AllowUserToAddRows, 0, 1))
        End With
        On Error GoTo 0
        DataGridView1.Focus()

    End Sub

    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click

        On Error Resume Next
        ' With no rows, CurrentRow is Nothing and the error is swallowed by Resume Next. The
        ' placeholder new row is never removed.
        If Not DataGridView1.CurrentRow.IsNewRow Then
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        ' Totals are recomputed even when nothing was removed.
        RefrTotal()
    End Sub

#Region "Datagridview & Next Button"

    ''' <summary>
    ''' Defines the grid columns in a fixed order. PopDataGridView fills rows by position, so a
    ''' column added, removed or moved here must be matched in its cellP array.
    ''' </summary>
    Private Sub SetupGridView()
        Dim xcol0 As New DataGridViewTextBoxColumn
        With xcol0
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            ' The line number is read-only. PopDataGridView and BAdd set it, so users cannot edit
            ' it.
            .Width = 35 : .ValueType = GetType(Double)
            .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        Dim xcol1 As New DataGridViewTextBoxColumn
        With xcol1
            .HeaderText = "Code"
            .Name = "acctcode"
            .DataPropertyName = "acctcode"
            .ValueType = GetType(String)
            .Width = 75 : .ReadOnly = False : .Frozen = False : .Resizable = DataGridViewTriState.True : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim xcol1_0 As New DataGridViewButtonColumn
        With xcol1_0
            .HeaderText = ">"
            .Name = "h_acctcode"
            .DataPropertyName = "h_acctcode"
            .Text = ">"
            .Width = 20 : .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String) : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim xcol2 As New DataGridViewTextBoxColumn
        With xcol2
            .HeaderText = "Description"
            .Name = "acctdesc"
            .DataPropertyName = "acctdesc"
            .ValueType = GetType(String)
            .Width = 200 : .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The grey back colour marks a column filled from a lookup, not typed in.
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        Dim xcol3 As New DataGridViewTextBoxColumn
        With xcol3
            .HeaderText = "RefNo"
            .Name = "refno"
            .DataPropertyName = "refno"
            .Width = 100 : .ReadOnly = False : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .MaxInputLength = 50
        End With
        Dim xcol3_0 As New DataGridViewButtonColumn
        With xcol3_0
            .HeaderText = ">"
            .Name = "h_refno"
            .DataPropertyName = "h_refno"
            .Text = ">"
            .Width = 20 : .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String) : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim xcol4 As New DataGridViewTextBoxColumn
        With xcol4
            .HeaderText = "Narration"
            .Name = "remarks"
            .DataPropertyName = "remarks"
            .Width = 200 : .ReadOnly = False : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .MaxInputLength = 200
        End With
        Dim xcol4_0 As New DataGridViewButtonColumn
        With xcol4_0
            .HeaderText = ">"
            .Name = "h_remarks"
            .DataPropertyName = "h_remarks"
            .Text = ">"
            .Width = 20 : .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String) : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        ' A numeric column that accepts decimals and a minus sign, so amounts of either sign can
        ' be keyed.
        Dim xcol5 As New DataGridViewNumericTextBoxColumn
        With xcol5
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True : .AllowMinus = True
            .Width = 90 : .ReadOnly = False : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Double)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Amounts are displayed with two decimals using the culture in ci.
            .DefaultCellStyle.FormatProvider = ci
            .DefaultCellStyle.Format = "N2"
        End With
        Dim xcol6 As New DataGridViewTextBoxColumn
        With xcol6
            .HeaderText = "Project"
            .Name = "projcode"
            .DataPropertyName = "projcode"
            .Width = 75 : .ReadOnly = False : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .MaxInputLength = 15
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim xcol6_0 As New DataGridViewButtonColumn
        With xcol6_0
            .HeaderText = ">"
            .Name = "h_projcode"
            .DataPropertyName = "h_projcode"
            .Text = ">"
            .Width = 20 : .ReadOnly = True : .Frozen = False : .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String) : .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim xcol7 As New DataGridViewTextBoxColumn
        With xcol7
            .HeaderText = "Project"
            .Name = "projdesc"
            .DataPropertyName = "projdesc"
            .ValueType = GetType(String)
            .Width = 150
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        With DataGridView1
            ' With no new-entry row, BAdd's count-plus-one numbering holds, and rows can only be
            ' added or deleted through BAdd and BDel.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .Columns.Clear()
            .Columns.Add(xcol0) 'tranno
            .Columns.Add(xcol1) 'acctcode
            .Columns.Add(xcol1_0) 'h button
            .Columns.Add(xcol2) 'acctdesc
            .Columns.Add(xcol3) 'refno
            .Columns.Add(xcol3_0) 'h button
            .Columns.Add(xcol4) 'remarks
            .Columns.Add(xcol4_0) 'h button
            .Columns.Add(xcol5) 'amount
            .Columns.Add(xcol6)
            .Columns.Add(xcol6_0) 'h button
            .Columns.Add(xcol7)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and loads the current voucher's gltran lines, left-joined to account,
    ''' master and project names.
    ''' </summary>
    Private Sub PopDataGridView()
        Dim dbreader As DataTable
        Dim mAmount As Double
        Dim cellP() As String
        Dim ctr As Integer

        ' Rows are cleared before SetupGridView replaces the columns.
        DataGridView1.Rows.Clear()
        SetupGridView()
        If Len(Trim(vochno.Text)) > 0 Then
            mQuery = "Select b.tranno,b.acctcode,c.acctdesc,b.refno,b.refdate,b.remarks,"
            mQuery = mQuery & "b.drcrtype,b.drcrsign,b.amount,b.dramount,b.cramount, "
            mQuery = mQuery & "b.projcode,e.projdesc "
            mQuery = mQuery & "From (((gltran b "
            mQuery = mQuery & "left join glaccts c on c.brancode=b.brancode and c.acctcode=b.acctcode) "
            ' glmast is joined only to get the voucher's corrcode for the filter below.
            mQuery = mQuery & "left join glmast a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno) "
            mQuery = mQuery & "left join glprojects e on e.brancode=b.brancode and e.projcode=b.projcode) "
            mQuery = mQuery & "where b.brancode=" & Val(brancode.Text) & " and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
            ' Leaves out the line posted to the corresponding account, which the corrcode field
            ' shows. If no master row exists, a.corrcode is NULL, the comparison is not true, and
            ' every line is left out.
            mQuery = mQuery & "and b.acctcode<>a.corrcode "
            mQuery = mQuery & "order by b.tranno "
            dbreader = GetData(dsnCompType, dsnCompStr, mQuery)
            ' Lines are renumbered 1, 2, 3… in tranno order, whatever numbers are stored.
            mtranno = 0
            For ctr = 0 To dbreader.Rows.Count - 1
                If Not IsDBNull(dbreader.Rows(ctr).Item("acctcode")) Then
                    mAmount = 0
                    If IsDBNull(dbreader.Rows(ctr).Item("amount")) Then
                    Else
                        mAmount = Val(dbreader.Rows(ctr).Item("amount"))
                    End If
                    ' For RV, CR and BR, debits are shown negative and credits positive. Every
                    ' other type is the reverse. For example, an RV debit of 500 shows as -500.00,
                    ' while a credit of 500 on any other type also shows as -500.00.
                    If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then
                        If dbreader.Rows(ctr).Item("drcrtype") = "D" Then
                            mAmount = mAmount * -1
                        Else
                        End If
                    Else
                        If dbreader.Rows(ctr).Item("drcrtype") = "D" Then
                        Else
                            mAmount = mAmount * -1
                        End If
                    End If
                    mtranno += 1
                    ' The values follow the column order set by SetupGridView, with "" in each
                    ' button column. For example, 1234.5 becomes 1,234.50 when ci groups digits
                    ' with commas.
                    cellP = {mtranno.ToString,
                             VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("acctcode")), " ", dbreader.Rows(ctr).Item("acctcode")), "",
                         VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("acctdesc")), " ", dbreader.Rows(ctr).Item("acctdesc")),
                         VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("refno")), " ", dbreader.Rows(ctr).Item("refno")), "",
                         VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("remarks")), " ", dbreader.Rows(ctr).Item("remarks")), "",
                         mAmount.ToString("#,##0.00", ci),
                         VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("projcode")), " ", dbreader.Rows(ctr).Item("projcode")), "",
                         VB.IIf(IsDBNull(dbreader.Rows(ctr).Item("projdesc")), " ", dbreader.Rows(ctr).Item("projdesc"))}
                    DataGridView1.Rows.Add(cellP)
                End If
            Next ctr
        End If
        ' Sets the amount column's type, right alignment and N2 format again after the rows are
        ' loaded.
        With DataGridView1.Columns("amount")
            .ValueType = GetType(Double) : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.FormatProvider = ci : .DefaultCellStyle.Format = "N2"
        End With
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Cancelling stops the grid's default error dialog, for example when text typed into a
        ' numeric cell cannot be converted.
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If AddMode < vbNull Then Exit Sub
        ' Passes the clicked row to Datagridupdate, with both flags False, when the grid is
        ' editable.
        Datagridupdate(e.RowIndex, False, False)
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If AddMode < vbNull Then Exit Sub
        ' Same call as a click, but with the third argument True once a cell edit is committed.
        Datagridupdate(e.RowIndex, False, True)
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode < vbNull Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F2
                ' F2 calls Datagridupdate with row 0 and both flags True, whatever row is current.
                Datagridupdate(0, True, True)
        End Select
    End Sub

    Private Sub DataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        ' Totals are recomputed after a row removal raised by the grid.
        RefrTotal()
    End Sub

#End Region

End Class
