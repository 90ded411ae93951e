Imports System.IO
Imports System.Net

''' <summary>Attachments: pick, upload on save, clear, view; with the FTP server running.</summary>
Public Class AttachmentTests
    Inherits ScreenTest
    Implements IClassFixture(Of FtpServer)

    ''' <summary>
    ''' Starts the FTP server of the settings when none answers, and stops the one it started once
    ''' the class's tests are done; a server that was already answering is left alone.
    ''' </summary>
    Public Class FtpServer
        Implements IDisposable

        ''' <summary>
        ''' Holds the process only when this fixture started it. It stays Nothing when a server
        ''' already answered, and Dispose relies on that.
        ''' </summary>
        Private ReadOnly server As Process

        Public Sub New()
            ' Loads the FTP settings from the config. An argument is required because StartSession
            ' reads args(0) unconditionally.
            StartSession({"RV"})
            Dim address As New Uri(MFTP_HostName_Docs)
            ' A server already listening at the configured host and port is used as it is.
            If Answers(address) Then Return
            Dim dir As String = Path.Combine(Path.GetTempPath(), "gldocs-ftp")
            Directory.CreateDirectory(dir)
            ' pyftpdlib serves the temp folder with write access (-w) for the configured user and
            ' password, so uploads land there.
            server = Process.Start("/usr/bin/python3", "-m pyftpdlib -i " & address.Host & " -p " & address.Port & " -w -d " & dir & " -u " & MFTP_UserName_Docs & " -P " & MFTP_Password_Docs)
            ' Polls up to 50 times, 100 ms apart, giving about five seconds for the server to
            ' start.
            For i = 1 To 50
                If Answers(address) Then Exit For
                Threading.Thread.Sleep(100)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If server Is Nothing Then Return
            ' WaitForExit makes sure the port is free before the next test class starts.
            server.Kill()
            server.WaitForExit()
        End Sub
    End Class

    Private Shared Function Answers(ByVal address As Uri) As Boolean
        Try
            ' Opening a TCP connection is enough to prove something is listening. Only a
            ' SocketException counts as no answer.
            Using client As New Sockets.TcpClient(address.Host, address.Port)
                Return True
            End Using
        Catch ex As Sockets.SocketException
            Return False
        End Try
    End Function

    ''' <summary>Types the path into the file dialog and opens it.</summary>
    Private Shared Function ChooseFile(ByVal fileName As String) As Action(Of Form)
        ' Runs against the open file dialog. The dialog's controls are nested, so the tree is
        ' walked recursively first.
        Return Sub(f)
                   Dim all As New List(Of Control)
                   Dim collect As Action(Of Control) = Sub(c)
                                                           all.Add(c)
                                                           For Each child As Control In c.Controls
                                                               collect(child)
                                                           Next
                                                       End Sub
                   collect(f)
                   ' Matching the exact ComboBox type with DropDown style picks the editable
                   ' file-name box and skips derived combos such as the folder list. First throws
                   ' when no box matches.
                   all.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   ' The & marks a mnemonic in button text, so it is stripped before comparing
                   ' with "Open".
                   all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Picked_file_is_uploaded_on_save_and_kept_with_the_voucher()
        Dim picked As String = Path.Combine(Path.GetTempPath(), "receipt scan.txt")
        ' The tick count makes the content unique to each run, so matching the downloaded text
        ' proves that this run did the upload.
        File.WriteAllText(picked, "scan " & Now.Ticks)
        Open("RV")
        frm.cmdNew.PerformClick()
        Answer(Sub() frm.PickFile.PerformClick(), ChooseFile(picked))
        Assert.Equal("receipt scan.txt", frm.docname.Text)
        ' Picking copies the file into the documents folder under the startup path.
        Assert.Equal(File.ReadAllText(picked), File.ReadAllText(Path.Combine(sStartupPath, "documents", "receipt scan.txt")))
        AddLine("4001", "10")
        Save()
        ' The message is built with backslashes whatever the platform's separator.
        Assert.Equal({"Backup File [" & sStartupPath & "\documents\receipt scan.txt] successfully uploaded to ftp......."}, Messages)
        Dim client As New WebClient
        client.Credentials = New NetworkCredential(MFTP_UserName_Docs, MFTP_Password_Docs)
        ' The remote name is branch 1, type RV, the saved number 00000003 and the file name,
        ' joined by underscores.
        Assert.Equal(File.ReadAllText(picked), client.DownloadString(MFTP_HostName_Docs & "/1_RV_00000003_receipt scan.txt"))
        Assert.Equal({"00000003", "receipt scan.txt"}, {frm.vochno.Text, frm.docname.Text})
    End Sub

    <Fact>
    Public Sub Clear_and_save_drops_the_attachment()
        ' Dating the voucher today, as the edit tests do, keeps Edit available.
        Sql("update glmast set vochdate=curdate(),docname='old.txt' where vochtype='RV' and vochno='00000002'")
        Open("RV", "00000002")
        Assert.Equal("old.txt", frm.docname.Text)
        frm.cmdEdt.PerformClick()
        frm.cmdClear.PerformClick()
        Save()
        Assert.Equal("", Value("select docname from glmast where vochtype='RV' and vochno='00000002'"))
    End Sub

    <Fact>
    Public Sub View_hands_the_web_address_to_the_system_in_browse_mode()
        Sql("update glmast set docname='old.txt' where vochtype='RV' and vochno='00000002'")
        Open("RV", "00000002")
        Assert.True(frm.cmdView.Enabled)
        ' Mono cannot open an address through Process.Start and throws.
        Assert.IsType(Of ComponentModel.Win32Exception)(Record.Exception(Sub() frm.cmdView.PerformClick()))
        frm.cmdEdt.PerformClick()
        ' In edit mode View is disabled.
        Assert.False(frm.cmdView.Enabled)
    End Sub

    <Fact>
    Public Sub Without_attachments_the_fields_are_hidden_and_nothing_is_uploaded()
        StartSession({"RV"})
        ' Set after StartSession so that it overrides the config value before the screen is built.
        sdocs_attachments = 0
        ShowScreen()
        frm.cmdNew.PerformClick()
        Assert.False(frm.docname.Visible Or frm.PickFile.Visible Or frm.cmdView.Visible Or frm.cmdClear.Visible)
        AddLine("4001", "10")
        Save()
        Assert.Empty(Messages)
        ' The voucher still saves under the next number even without the attachment fields.
        Assert.Equal("00000003", frm.vochno.Text)
    End Sub
End Class
