' Holds per-instance state for a partial class: record and mode values, a query string, permission
' flags, a display date format and an en-US culture, with a constructor that runs
' InitializeComponent.
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.math
Imports System.Drawing.Printing


Partial Public Class GLUpdtRV
    Dim ActiInit As VariantType
    Dim CurRec As VariantType
    Dim AddMode As VariantType
    Dim misErrors As VariantType
    Dim mQuery As String
    Dim mtranno As Integer
    Dim mErrMessage As String
    Dim mCurrDate As Date
    Dim mCorrCode As String
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean

    ''' <summary>
    ''' MMM gives an abbreviated month name, so the month text depends on the culture used when
    ''' formatting.
    ''' </summary>
    Dim mdtfmtdisp As String = "dd/MMM/yyyy"
    Dim mSaveDoc As Boolean = False
    ''' <summary>
    ''' Built once per instance as a fixed en-US culture, independent of the current thread's
    ''' culture.
    ''' </summary>
    Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
