''' <summary>
''' The program's modal date picker: OK puts the picked date into sPickDate and sets
''' SelectPickDate.
''' </summary>
Public Class ADPickDate
    Inherits Form

    Friend WithEvents MonthCalendar1 As New MonthCalendar
    Friend WithEvents cmdOK As New Button

    Public Sub New()
        Text = "Pick Date"
        MonthCalendar1.MaxSelectionCount = 1
        MonthCalendar1.Dock = DockStyle.Top
        cmdOK.Text = "OK"
        cmdOK.Dock = DockStyle.Bottom
        Controls.Add(MonthCalendar1)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
        ClientSize = New Size(MonthCalendar1.Width, MonthCalendar1.Height + cmdOK.Height)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        sPickDate = MonthCalendar1.SelectionStart
        SelectPickDate = True
        Close()
    End Sub
End Class
