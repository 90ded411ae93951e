Imports System.Configuration

''' <summary>
''' The session values that the rest of the program sets at sign-in and the screens read. Here
''' the voucher type and an optional voucher number come from the command line and the rest from
''' the program's config file (GLUPDTRV.exe.config); its user and access string stand in for the
''' sign-in.
''' </summary>
Public Module GLSession
    Public dsnCompType As String
    Public dsnCompStr As String
    Public sCompName As String
    Public sUserId As String
    ''' <summary>Four 0/1 flags: add, edit, delete, print.</summary>
    Public sAccess As String
    Public sMenudesc As String
    Public sFormpara As String
    Public sLinkDoc As String
    Public sBranCode As String
    Public sBranDesc As String
    Public sComponentPath As String
    Public sStartupPath As String
    ''' <summary>The date format of SQL literals.</summary>
    Public sDtQuery As String = "yyyy-MM-dd"
    ''' <summary>The last posting date, yyyyMMdd; InitPosting loads it.</summary>
    Public sPostDate As String = ""
    Public sEdtdateAlow As Integer
    Public sdocs_attachments As Integer
    Public sReportLimitDays As Integer
    Public sErrMessage As String = ""
    Public MFTP_HostName_Docs As String
    Public MFTP_UserName_Docs As String
    Public MFTP_Password_Docs As String
    Public MWeb_URL_Docs As String
    Public SelectPickDate As Boolean
    Public sPickDate As Date

    Public Sub Main(ByVal args() As String)
        StartSession(args)
        Application.Run(New GLUpdtRV)
    End Sub

    Public Sub StartSession(ByVal args() As String)
        Dim cfg As KeyValueConfigurationCollection = ConfigurationManager.OpenExeConfiguration(GetType(GLSession).Assembly.Location).AppSettings.Settings
        sFormpara = UCase(args(0))
        sLinkDoc = If(args.Length > 1, args(1), "")
        dsnCompType = cfg("dsnCompType").Value
        dsnCompStr = cfg("dsnCompStr").Value
        sCompName = cfg("sCompName").Value
        sUserId = cfg("sUserId").Value
        sAccess = cfg("sAccess").Value
        sMenudesc = cfg("sMenudesc").Value
        sBranCode = cfg("sBranCode").Value
        sEdtdateAlow = Val(cfg("sEdtdateAlow").Value)
        sdocs_attachments = Val(cfg("sdocs_attachments").Value)
        sReportLimitDays = Val(cfg("sReportLimitDays").Value)
        MFTP_HostName_Docs = cfg("MFTP_HostName_Docs").Value
        MFTP_UserName_Docs = cfg("MFTP_UserName_Docs").Value
        MFTP_Password_Docs = cfg("MFTP_Password_Docs").Value
        MWeb_URL_Docs = cfg("MWeb_URL_Docs").Value
        sComponentPath = My.Application.Info.DirectoryPath
        sStartupPath = My.Application.Info.DirectoryPath
        sBranDesc = getitem(dsnCompType, dsnCompStr, "select brandesc from adbranches where brancode=@p0", Val(sBranCode))
    End Sub
End Module
