Imports System.IO
Imports System.Net

''' <summary>
''' The program's shared ledger routines that the voucher screens call.
''' </summary>
Public Module GLRoutines
    ''' <summary>True when the date lies in the open period (perdfrom to perdto) of the session branch's adsetup row.</summary>
    Public Function ChckPerd(ByVal mDate As Date) As Boolean
        Dim xst As DataTable = getdata(dsnCompType, dsnCompStr, "select perdfrom,perdto from adsetup where brancode=@p0", Val(sBranCode))
        If xst.Rows.Count < 1 OrElse IsDBNull(xst.Rows(0).Item("perdfrom")) OrElse IsDBNull(xst.Rows(0).Item("perdto")) Then Return False
        Return mDate.Date >= CDate(xst.Rows(0).Item("perdfrom")) And mDate.Date <= CDate(xst.Rows(0).Item("perdto"))
    End Function

    ''' <summary>
    ''' The next voucher number of the branch and type: one above the highest used, eight digits
    ''' with leading zeros so that text order is number order.
    ''' </summary>
    Public Function ChckGLVno(ByVal mDate As Date, ByVal mVochType As String, ByVal mBranCode As String) As String
        Dim lastno As String = getitem(dsnCompType, dsnCompStr, "select max(cast(vochno as unsigned)) from glmast where brancode=@p0 and vochtype=@p1", Val(mBranCode), Trim(mVochType))
        Return Format(Val(lastno) + 1, "00000000")
    End Function

    ''' <summary>The account's debits less credits over its gltran lines that are not cancelled.</summary>
    Public Function GetGLBalance(ByVal mBranCode As Integer, ByVal mAcctCode As String) As String
        Dim xst As DataTable = getdata(dsnCompType, dsnCompStr, "select sum(dramount-cramount) as balance from gltran where brancode=@p0 and acctcode=@p1 and (iscancel is null or iscancel<=0)", mBranCode, mAcctCode)
        Return Format(If(IsDBNull(xst.Rows(0).Item("balance")), 0, xst.Rows(0).Item("balance")), "#,##0.00")
    End Function

    ''' <summary>Loads sPostDate with the last posting date (yyyyMMdd) of adposting.</summary>
    Public Sub InitPosting()
        sPostDate = getitem(dsnCompType, dsnCompStr, "select max(postdate) from adposting")
    End Sub

    ''' <summary>Uploads the file over FTP to the address; "" on success, else the error text.</summary>
    Public Function UploadFile(ByVal localFile As String, ByVal remoteAddress As String, ByVal userName As String, ByVal password As String) As String
        Try
            Dim req As FtpWebRequest = CType(WebRequest.Create(remoteAddress), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.UploadFile
            req.Credentials = New NetworkCredential(userName, password)
            Dim data() As Byte = File.ReadAllBytes(localFile)
            Using s As Stream = req.GetRequestStream()
                s.Write(data, 0, data.Length)
            End Using
            req.GetResponse().Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Module
