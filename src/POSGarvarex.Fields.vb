' Declares the point-of-sale form's shared state: a print document whose events the form handles,
' three ODBC connections to one data source under different logins, and values fixed when the form
' is created.
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports RawPrint
Imports System.Data.Odbc
Imports System.Media

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Deklarasi Variable"
    Private WithEvents PD As New Printing.PrintDocument
    Dim PPD As New PrintPreviewDialog
    Dim con As New Odbc.OdbcConnection("Dsn=POS;uid=sa;pwd=<password>")
    Dim conB As New Odbc.OdbcConnection("Dsn=POS;uid=sa_it;pwd=<password>")
    Dim conP As New Odbc.OdbcConnection("Dsn=POS;uid=sa_posting;pwd=<password>")
    ''' <summary>
    ''' Read once when the form instance is built and not refreshed afterwards.
    ''' </summary>
    Dim jam As DateTime = DateTime.Now
    ''' <summary>
    ''' The formatted string converts back to Date, so only the day remains, at midnight.
    ''' </summary>
    Dim tanggalKomputer As Date = DateTime.Now.ToString("yyyy/MM/dd")
    Dim kdebet As String = "0"
    Dim kkredit As String = "0"
    Dim jnCard1 As String = "tes 1"
    Dim jnCard2 As String = "Tes 2"
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
