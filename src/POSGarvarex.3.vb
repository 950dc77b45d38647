Imports Newtonsoft.Json
Imports RawPrint
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form
#Region "Deklarasi Variable"
#End Region

End Class
