Imports System.Configuration
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Loads the schema and sample data (with the open period around today), opens the voucher
''' screen as the start does, and answers its modal windows.
''' </summary>
Public MustInherit Class ScreenTest
    Implements IDisposable

    Protected frm As GLUpdtRV
    ''' <summary>The texts of the message boxes answered so far.</summary>
    Protected Messages As New List(Of String)
    Private ReadOnly Zone As String = Environment.GetEnvironmentVariable("TZ")
    Private ReadOnly Culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture

    Protected Sub New()
        Dim conn As String = ConfigurationManager.OpenExeConfiguration(GetType(GLUpdtRV).Assembly.Location).AppSettings.Settings("dsnCompStr").Value
        Dim dir As String = Path.Combine(Path.GetDirectoryName(GetType(ScreenTest).Assembly.Location), "db")
        Assert.Equal("", exec_sql("MySql", conn, File.ReadAllText(Path.Combine(dir, "schema.sql")) & File.ReadAllText(Path.Combine(dir, "sample.sql")) &
            "update adsetup set perdfrom=curdate()-interval 1 year,perdto=curdate()+interval 1 year"))
        StartSession({"RV"})
    End Sub

    Protected Sub Open(ParamArray args() As String)
        StartSession(args)
        ShowScreen()
    End Sub

    Protected Sub ShowScreen()
        frm = New GLUpdtRV
        frm.Show()
        Application.DoEvents()
    End Sub

    Protected Shared Sub Sql(ByVal statements As String)
        Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, statements))
    End Sub

    Protected Shared Function Value(ByVal query As String) As String
        Return getitem(dsnCompType, dsnCompStr, query)
    End Function

    ''' <summary>
    ''' Runs the action; each message box that opens is answered Yes and its text kept, and each
    ''' other window is handed to the next of pick (closed with Cancel when none is left).
    ''' </summary>
    Protected Sub Answer(ByVal action As Action, ParamArray pick() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(pick)
        Dim handled As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Using t As New Timer
            t.Interval = 50
            AddHandler t.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f Is frm OrElse Not f.Visible OrElse handled.Contains(f) Then Continue For
                        handled.Add(f)
                        If f.GetType.Name = "MessageBoxForm" Then
                            Messages.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                            f.DialogResult = DialogResult.Yes
                        ElseIf queue.Count > 0 Then
                            Try
                                queue.Dequeue()(f)
                            Catch ex As Exception
                                failure = ex
                                f.DialogResult = DialogResult.Cancel
                            End Try
                        Else
                            f.DialogResult = DialogResult.Cancel
                        End If
                    Next
                End Sub
            t.Start()
            action()
        End Using
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>Runs the steps one at a time inside a message loop, as typed keys need.</summary>
    Protected Shared Sub InLoop(ParamArray steps() As Action)
        Dim ctx As New ApplicationContext
        Dim queue As New Queue(Of Action)(steps)
        queue.Enqueue(Sub() ctx.ExitThread())
        Using t As New Timer
            t.Interval = 200
            AddHandler t.Tick, Sub() queue.Dequeue()()
            t.Start()
            Application.Run(ctx)
        End Using
    End Sub

    ''' <summary>Picks the row whose first column is key in a lookup list.</summary>
    Protected Shared Function PickRow(ByVal key As String) As Action(Of Form)
        Return Sub(f)
                   Dim list As ADHelp = f
                   list.grdHelp.CurrentCell = list.grdHelp.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = key).Cells(0)
                   list.cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Calls a control's protected event raiser, as a click or key press would.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Types text into a grid cell and ends the edit.</summary>
    Protected Sub TypeCell(ByVal row As Integer, ByVal column As String, ByVal text As String)
        With frm.DataGridView1
            .CurrentCell = .Rows(row).Cells(column)
            .BeginEdit(True)
            .EditingControl.Text = text
            .EndEdit()
        End With
        Application.DoEvents()
    End Sub

    ''' <summary>Adds a grid row with the account code and amount typed in.</summary>
    Protected Sub AddLine(ByVal code As String, ByVal amount As String)
        frm.BAdd.PerformClick()
        Dim row As Integer = frm.DataGridView1.Rows.Cast(Of DataGridViewRow).Last(Function(r) Not r.IsNewRow).Index
        TypeCell(row, "acctcode", code)
        TypeCell(row, "amount", amount)
    End Sub

    Protected Sub Save()
        Answer(Sub() frm.cmdSav.PerformClick())
    End Sub

    ''' <summary>Clicks a grid cell, as the ">" lookup buttons are clicked.</summary>
    Protected Sub ClickCell(ByVal row As Integer, ByVal column As String)
        With frm.DataGridView1
            .CurrentCell = .Rows(row).Cells(column)
            Raise(frm.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(.CurrentCell.ColumnIndex, row))
        End With
    End Sub

    ''' <summary>Puts the clock of this process in the afternoon of the same UTC day, until the test ends.</summary>
    Protected Shared Sub Afternoon()
        Environment.SetEnvironmentVariable("TZ", "Etc/GMT" & (-Math.Min(14, 18 - Date.UtcNow.Hour)).ToString("+0;-0"))
        TimeZoneInfo.ClearCachedData()
    End Sub

    ''' <summary>Checks that a stored time stamp in the given format is of the last two minutes.</summary>
    Protected Shared Sub IsNow(ByVal format As String, ByVal stamp As String)
        Assert.InRange(Date.ParseExact(stamp, format, Nothing), Now.AddMinutes(-2), Now)
    End Sub

    Protected Function Cell(ByVal row As Integer, ByVal column As String) As String
        Return frm.DataGridView1.Rows(row).Cells(column).FormattedValue.ToString
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("TZ", Zone)
        TimeZoneInfo.ClearCachedData()
        Globalization.CultureInfo.CurrentCulture = Culture
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Application.DoEvents()
    End Sub
End Class
