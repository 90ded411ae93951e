' Builds a printable HTML page for the voucher currently shown on the form. It reads the controls
' as they are at call time: the company name, the voucher type code, the document number parts,
' the date and the corresponding account fill the heading and header table. Each DataGridView1 row
' becomes a six-column line item, and a totals row is taken from two text controls. A two-column
' signature footer follows. Nothing is written back to the form or the database; the caller gets
' the whole page as one string.
Imports MySql.Data.MySqlClient
Imports System.Text
Partial Public Class GLUpdtRV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the grid and the total controls directly, so the grid must already hold the voucher
    ''' lines and the totals must already be set before this runs; otherwise the page shows empty or
    ''' stale values.
    ''' </summary>
    Private Function ConvertToHtml() As String
        Dim sb As New StringBuilder()

        sb.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")

        sb.Append("<head>")

        sb.Append("<title>")
        sb.Append("</title>")

        sb.Append("<style>")
        sb.Append("p.ex1 {")
        sb.Append("padding-bottom: 25px;")
        sb.Append("}")
        sb.Append("</style>")

        sb.Append("</head>")

        sb.Append("<body>")

        sb.Append("<br />")
        sb.Append("<center><h1>" + sCompName + "</center></h1>")

        Dim voctype As String = ""

        ' The code is matched exactly and case-sensitively against seven codes. Any other value,
        ' such as "rv" or an unlisted code, leaves voctype empty, so the sub-heading below renders
        ' blank rather than failing.
        If vochtype.Text = "RV" Then
            voctype = "Receipt Voucher"
        ElseIf vochtype.Text = "PV" Then
            voctype = "Payment Voucher"
        ElseIf vochtype.Text = "CR" Then
            voctype = "Cash Receipt Voucher"
        ElseIf vochtype.Text = "CP" Then
            voctype = "Cash Payment Voucher"
        ElseIf vochtype.Text = "BR" Then
            voctype = "Bank Receipt Voucher"
        ElseIf vochtype.Text = "BP" Then
            voctype = "Bank Payment Voucher"
        ElseIf vochtype.Text = "PC" Then
            voctype = "Petty Cash Voucher"
        End If

        sb.Append("<center><h3>" + voctype + "</center></h3>")

        sb.Append("</p>")
        sb.Append("</p>")
        sb.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size:x-small;'>")

        sb.Append("<tr align='left' valign='top'>")
        sb.Append("<td width='90px' align='left' valign='top'>Document :</td>")
        sb.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' Only the branch code is trimmed. For example, vochtype "RV", brancode " 01 " and vochno
        ' "123" print as "RV - 01-123", with spaces around the first dash only.
        sb.Append(vochtype.Text & " - " & Trim(brancode.Text) & "-" & vochno.Text)
        sb.Append("</td>")

        sb.Append("<td width='90px' align='right' valign='top'>Date :</td>")
        sb.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' The pattern gives a two-digit day, a month abbreviation taken from the current culture
        ' and a four-digit year, so the month text changes with the machine's regional settings.
        sb.Append(Format(vochdate.Value, "dd-MMM-yyyy"))
        sb.Append("</td>")
        sb.Append("</tr>")

        sb.Append("<tr align='left' valign='top'>")
        sb.Append("<td width='90px' align='left' valign='top'>Corresponding :</td>")
        sb.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append(corrcode.Text)
        sb.Append("</td>")

        ' The label cell is left empty so the account description sits in the second value column,
        ' beside the corresponding code and under the date.
        sb.Append("<td width='90px' align='right' valign='top'></td>")
        sb.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append(corrdesc.Text)
        sb.Append("</td>")
        sb.Append("</tr>")

        sb.Append("</table>")
        sb.Append("</p>")
        sb.Append("</p>")

        ' Six columns are defined here. Each grid row and the totals row must emit exactly six
        ' cells in this same order, or the columns shift under the wrong headings.
        sb.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        sb.Append("style='border: solid 1px Silver; font-size: x-small;'>")

        sb.Append("<tr align='center' valign='top'>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("S.No.")
        sb.Append("</strong>")
        sb.Append("</td>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("Account_Code")
        sb.Append("</strong>")
        sb.Append("</td>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("Account_Description")
        sb.Append("</strong>")
        sb.Append("</td>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("Reference")
        sb.Append("</strong>")
        sb.Append("</td>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("Remarks")
        sb.Append("</strong>")
        sb.Append("</td>")

        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("<strong>")
        sb.Append("Amount")
        sb.Append("</strong>")
        sb.Append("</td>")
        sb.Append("</tr>")

        Dim i As Integer
        ' Rows.Count includes the grid's new-row placeholder when the grid allows adding rows.
        ' That row's cells hold Nothing, so it prints as an empty line item.
        For i = 0 To DataGridView1.Rows.Count - 1
            sb.Append("<tr align='left' valign='top'>")

            sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            ' Each grid column named here must exist, or Cells(name) throws. A DBNull value prints
            ' as &nbsp; so the bordered cell keeps its height. A Nothing value appends no text.
            If IsDBNull(DataGridView1.Rows(i).Cells("tranno").Value) Then
                sb.Append("&nbsp;")
            Else
                ' Append(Object) writes the value's ToString text, so numbers and dates appear in
                ' the current culture's default form with no explicit format.
                sb.Append(DataGridView1.Rows(i).Cells("tranno").Value)
            End If
            sb.Append("</td>")

            sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            If IsDBNull(DataGridView1.Rows(i).Cells("acctcode").Value) Then
                sb.Append("&nbsp;")
            Else
                sb.Append(DataGridView1.Rows(i).Cells("acctcode").Value)
            End If
            sb.Append("</td>")

            sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            If IsDBNull(DataGridView1.Rows(i).Cells("acctdesc").Value) Then
                sb.Append("&nbsp;")
            Else
                sb.Append(DataGridView1.Rows(i).Cells("acctdesc").Value)
            End If
            sb.Append("</td>")

            sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            If IsDBNull(DataGridView1.Rows(i).Cells("refno").Value) Then
                sb.Append("&nbsp;")
            Else
                sb.Append(DataGridView1.Rows(i).Cells("refno").Value)
            End If
            sb.Append("</td>")

            sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            If IsDBNull(DataGridView1.Rows(i).Cells("remarks").Value) Then
                sb.Append("&nbsp;")
            Else
                sb.Append(DataGridView1.Rows(i).Cells("remarks").Value)
            End If
            sb.Append("</td>")

            sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            If IsDBNull(DataGridView1.Rows(i).Cells("amount").Value) Then
                sb.Append("&nbsp;")
            Else
                ' The amount is written as stored, without a number format. A decimal 1500.5 with
                ' scale 2 prints as "1500.50", and one without that scale prints as "1500.5".
                sb.Append(DataGridView1.Rows(i).Cells("amount").Value)
            End If
            sb.Append("</td>")
            sb.Append("</tr>")
        Next

        ' The first four cells stay empty. txttotamount's text lands under Remarks, and TotAmount
        ' lands under Amount. The total is copied from the control, not summed from the rows
        ' above, so it matches the lines only if the form keeps it in step.
        sb.Append("<tr align='left' valign='top'>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append(txttotamount.Text)
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sb.Append(TotAmount.Text)
        sb.Append("</td>")

        sb.Append("</tr>")
        sb.Append("</table>")

        sb.Append("<br />")
        sb.Append("<br />")
        sb.Append("<br />")
        sb.Append("<br />")

        'Add footer with horizontal rule
        sb.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        sb.Append("<tr align='center' valign='top'>") ' Align items vertically
        sb.Append("<td width='200px' align='left' valign='top' ><hr style='border: 1px solid black;'/></td>")
        sb.Append("<td width='200px' align='right' valign='top' ><hr style='border: 1px solid black;'/></td>")
        sb.Append("</tr>")
        sb.Append("<tr align='center' valign='top'>") ' Align items vertically
        sb.Append("<td width='200px' align='left' valign='top' >Accounts</td>")
        sb.Append("<td width='200px' align='right' valign='top' >Received By</td>")
        sb.Append("</tr>")
        sb.Append("</table>")

        sb.Append("<br />")
        sb.Append("<br />")

        sb.Append("</body>")
        sb.Append("</html>")
        ' The page is returned as one unbroken string with no line breaks between tags.
        Return sb.ToString

    End Function
End Class
