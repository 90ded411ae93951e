''' <summary>
''' A text box column whose cells take digits only, plus the decimal point and the minus sign
''' where AllowDecimal and AllowMinus are set.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean
    Public Property AllowMinus As Boolean

    Public Sub New()
        CellTemplate = New DataGridViewNumericTextBoxCell
    End Sub
End Class

''' <summary>
''' Filters the keys typed into the grid's editing text box while it edits a cell of a numeric
''' column; the same text box may serve the grid's other text columns.
''' </summary>
Public Class DataGridViewNumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
        AddHandler DataGridView.EditingControl.KeyPress, AddressOf FilterKey
    End Sub

    Private Shared Sub FilterKey(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim grid As DataGridView = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView
        Dim col As DataGridViewNumericTextBoxColumn = TryCast(grid.Columns(grid.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        If col Is Nothing Then Exit Sub
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = "."c And col.AllowDecimal) Or (e.KeyChar = "-"c And col.AllowMinus)) Then
            e.Handled = True
        End If
    End Sub
End Class
