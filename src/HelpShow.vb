''' <summary>
''' The program's modal lookup list. HelpShow fills it with the rows of one lookup type and
''' returns the picked row's returnColumn value, or "" when nothing is picked.
''' </summary>
Public Class ADHelp
    Inherits Form

    Friend WithEvents grdHelp As New DataGridView
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    ''' <summary>
    ''' Read-only cells, a single selected row and full-row selection make CurrentRow the one row
    ''' that HelpShow reads back. AllowUserToAddRows is off so that the blank new-row line can never
    ''' be picked.
    ''' </summary>
    Public Sub New()
        grdHelp.Dock = DockStyle.Fill
        grdHelp.ReadOnly = True
        grdHelp.AllowUserToAddRows = False
        grdHelp.MultiSelect = False
        grdHelp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdHelp.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        cmdOK.Text = "OK"
        ' A button's DialogResult closes the modal dialog with that result, so OK and Cancel need
        ' no click handlers.
        cmdOK.DialogResult = DialogResult.OK
        cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        Dim buttons As New FlowLayoutPanel
        buttons.Dock = DockStyle.Bottom
        buttons.Height = 35
        ' With right-to-left flow, Cancel is added first and sits at the right edge, and OK sits
        ' to its left.
        buttons.FlowDirection = FlowDirection.RightToLeft
        buttons.Controls.Add(cmdCancel)
        buttons.Controls.Add(cmdOK)
        ' The fill grid is added before the bottom panel because docking is laid out starting from
        ' the last-added control. The panel therefore claims its strip first and the grid fills
        ' what is left.
        Controls.Add(grdHelp)
        Controls.Add(buttons)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        Size = New Size(600, 400)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub grdHelp_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdHelp.CellDoubleClick
        ' A click on the column header arrives with row index -1 and is ignored.
        If e.RowIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub

    Private Sub grdHelp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grdHelp.KeyDown
        If e.KeyCode = Keys.Enter Then DialogResult = DialogResult.OK
    End Sub
End Class

Public Module HelpLookup
    ''' <summary>
    ''' value is the voucher type for "vochno"; branch is the account code for "SALES_REFNO";
    ''' condition, when given, narrows the list.
    ''' </summary>
    Public Function HelpShow(ByVal helpType As String, ByVal callerName As String, ByVal value As String, ByVal returnColumn As String, ByVal branch As Object, ByVal condition As String) As String
        Dim mQuery As String
        Dim mActive As String = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0)"
        ' Each type selects its own columns. An unknown type returns "" without opening the
        ' dialog. mActive leaves out cancelled and inactive rows.
        Select Case UCase(helpType)
            Case "BRANCODE"
                mQuery = "select brancode,brandesc from adbranches where 1=1"
            Case "BANKCODE"
                mQuery = "select acctcode,acctdesc from glaccts where brancode=@p0 and " & mActive & " and ctrldetl>1"
            Case "ACCTCODE"
                mQuery = "select acctcode,acctdesc,ctrldetl from glaccts where brancode=@p0 and " & mActive
            Case "PROJCODE"
                mQuery = "select projcode,projdesc from glprojects where brancode=@p0 and (iscancel is null or iscancel<=0)"
            Case "VOCHNO"
                mQuery = "select vochno,vochdate,corrcode from glmast where brancode=@p0 and vochtype=@p1"
            Case "SALES_REFNO"
                mQuery = "select distinct refno as RefNo from gltran where acctcode=@p0 and refno<>'' and (iscancel is null or iscancel<=0)"
            Case Else
                Return ""
        End Select
        ' The parentheses stop an OR inside condition from widening the branch or account filter.
        ' A blank condition adds nothing.
        If Len(Trim(condition)) > 0 Then mQuery = mQuery & " and (" & condition & ")"
        ' @p0 gets branch as text and @p1 gets value, and a query that names neither ignores them.
        ' For SALES_REFNO, branch carries the account code. "order by 1" sorts on the first
        ' selected column.
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, mQuery & " order by 1", CStr(branch), value)
        Using frm As New ADHelp
            frm.Text = "Help - " & helpType
            frm.grdHelp.DataSource = dt
            ' An empty list leaves CurrentRow as Nothing, and that ends in "" just like Cancel.
            If frm.ShowDialog() = DialogResult.OK AndAlso frm.grdHelp.CurrentRow IsNot Nothing Then
                ' A grid bound to a DataTable holds DataRowView items, so returnColumn must be a
                ' selected column or alias, such as RefNo.
                Return CType(frm.grdHelp.CurrentRow.DataBoundItem, DataRowView).Item(returnColumn).ToString
            End If
        End Using
        Return ""
    End Function
End Module
