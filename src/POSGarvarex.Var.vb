' Holds part of a form's code: a handler that shows a fixed message box, an empty label click
' handler, and a nested class of Shared fields for the current sale. Those fields cover amounts,
' payment details, member data, results from outside services and flags. Because they are Shared,
' all code in the program reads and writes one copy, which keeps its value until some code
' overwrites it.
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a message box with fixed text and uses neither the sender nor the event arguments.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        MsgBox("okde")
    End Sub

    ''' <summary>
    ''' The body is empty, so clicking Label3 does nothing.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' Fields without an initializer start at the language default: Nothing for String and 0 for
    ''' Decimal and Integer, so code reading fields such as macAddress must expect Nothing before
    ''' they are assigned.
    ''' </summary>
    Public Class var
        Public Shared macAddress As String
        Public Shared isAuth As String
        Public Shared isPromo As String
        Public Shared subTotal As Decimal
        Public Shared discount As Decimal
        Public Shared total As Decimal
        Public Shared tunai As Decimal
        Public Shared nKredit As Decimal
        Public Shared nDebet As Decimal
        Public Shared kembali As Decimal
        Public Shared noKartu As Integer
        Public Shared mesinEdc As String
        Public Shared namaPemilik As String
        Public Shared approval As String
        Public Shared nota As String
        Public Shared barcode As Integer
        Public Shared lok As String
        Public Shared fVoucherUrl As String
        Public Shared uVoucherUrl As String
        Public Shared reqElbUrl As String
        Public Shared commElbUrl As String
        Public Shared alterraUrl As String
        Public Shared trxidMcash As String
        Public Shared ordercodeMcash As String
        Public Shared barcodeMcash As String
        Public Shared priceMcash As String
        Public Shared noreffMcash As String
        Public Shared statusMcash As String
        Public Shared timestampMcash As String
        Public Shared gudang As String
        Public Shared transaction_id As String
        Public Shared trx_id_alterra As String
        Public Shared trx_msg_alterra As String
        Public Shared order_id_alterra As String
        Public Shared price_alterra As String
        Public Shared statusAltera As String
        Public Shared serial_numberAltera As String
        Public Shared customer_numberAltera As String
        Public Shared labelAltera As String
        Public Shared alteraJns As Integer
        Public Shared resultAltera As String
        Public Shared isLogin As Integer = 0
        Public Shared donasi As Decimal = 0D
        Public Shared voucher As Decimal = 0D
        ''' <summary>
        ''' New String(-1) {} makes a zero-length array rather than Nothing, so Length is 0 and a
        ''' For Each over it runs zero times.
        ''' </summary>
        Public Shared nVoucher As String() = New String(-1) {}
        Public Shared subTotalTop As Decimal = 0D
        ''' <summary>
        ''' The member and contact fields start as "-" or an empty string, and jenisMember starts as
        ''' the text "0" rather than a number.
        ''' </summary>
        Public Shared noMember As String = "-"
        Public Shared nameMember As String = ""
        Public Shared jenisMember As String = "0"
        Public Shared isTrue As Integer = 0
        Public Shared msgMcash As String = "-"
        Public Shared isMcash As Integer = 0
        Public Shared isVoid As Integer = 0
        Public Shared isMain As Integer = 0
        Public Shared isMember As Integer = 0
        Public Shared nHemat As Decimal = 0D
        Public Shared nohp As String = "-"
        Public Shared email As String = "-"
        Public Shared isAltera As Integer = 0
        Public Shared gt As Integer = 0
    End Class
End Class
