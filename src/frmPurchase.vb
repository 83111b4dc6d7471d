' Partial form class that declares the form's toolbar buttons, context menu, labels and checkbox,
' a block of named column positions, and private fields for per-form state. The rest of the class
' is in other partial declarations, which can use all of these members. Every field starts at its
' type's default (0, False or Nothing) until other code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses, and assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ExcelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDFToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblLedgerBalance As System.Windows.Forms.Label
    Friend WithEvents chkStockDate As System.Windows.Forms.CheckBox
    Friend WithEvents lblStockDate As System.Windows.Forms.Label
    Friend WithEvents lblRefNo As System.Windows.Forms.Label

#Region " Col Initialization "
    ''' <summary>
    ''' The constants run 0 through 44 with no gaps, giving 45 positions; the blank lines do not
    ''' break the sequence, so inserting a position means renumbering every later constant.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const BId As Integer = 4
    Public Const BCo As Integer = 5
    Public Const EXD As Integer = 6
    Public Const Qty As Integer = 7
    Public Const Free As Integer = 8
    Public Const Unt As Integer = 9
    Public Const Pak As Integer = 10
    Public Const PRat As Integer = 11

    Public Const CRat As Integer = 12
    Public Const SRP As Integer = 13
    Public Const Rat As Integer = 14
    Public Const MEP As Integer = 15
    Public Const MRP As Integer = 16
    Public Const SMP As Integer = 17
    Public Const SUR As Integer = 18
    Public Const SUM As Integer = 19
    Public Const GroAmt As Integer = 20
    Public Const DisPer As Integer = 21
    Public Const DisAmt As Integer = 22
    Public Const Amt As Integer = 23

    Public Const txbl As Integer = 24
    Public Const Ntxbl As Integer = 25
    Public Const CPer As Integer = 26
    Public Const CAmt As Integer = 27
    Public Const SPer As Integer = 28
    Public Const SAmt As Integer = 29
    Public Const IPer As Integer = 30

    Public Const IAmt As Integer = 31
    Public Const CSPer As Integer = 32
    Public Const CSAmt As Integer = 33
    Public Const TaxAmt As Integer = 34
    Public Const NetAmt As Integer = 35
    Public Const PInc As Integer = 36
    Public Const BCT As Integer = 37
    Public Const NBc As Integer = 38
    Public Const HSN As Integer = 39
    Public Const Exp As Integer = 40
    Public Const TPer As Integer = 41
    Public Const IPf As Integer = 42
    Public Const ItTp As Integer = 43
    Public Const Mnf As Integer = 44
#End Region
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private fields below.
    ''' </summary>
    Dim obj As clsdbConnect
    Private RowCount As Integer
    Private EditMode As Boolean
    Private RefID As Integer
    Private blnBind As Boolean

    Private SOP As Boolean
    Private DNP As Boolean

    Private RefVch As String

    Private RowIndex As Integer
    Private CostCenterId As Integer
    Private CostCenter As String
    Private strSql As String
    Private VchTypeID As Integer
    Private Savings As Boolean
    Private PartyGSTIN As String
    Private CreditLimit As Double
    Private CreditDays As Integer
    Private ie As Boolean
    Private dsIE As DataSet
    Dim invImp As Boolean

    Public VchType As String
    Public ParentVoucher As String
    Public VoucherName As String
    Dim dtVoucher As DataTable
    ''' <summary>
    ''' In VB.NET one As clause applies to every name in the list, so both fields are DataTable.
    ''' </summary>
    Dim dtSalesMan, dtCounter As DataTable
    ''' <summary>
    ''' All three fields are Boolean and start False.
    ''' </summary>
    Dim flgVoucherLoad, flgSalesManLoad, flgCounterLoad As Boolean
    Dim VchSalesMan As Boolean
    Dim VchSalesManIds As String
    Dim dtBatch As DataTable
    Dim interval As Integer
End Class
