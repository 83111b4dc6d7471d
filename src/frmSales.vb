' Holds the shared declarations of a Windows Forms sales form: toolbar buttons, labels and a
' checkbox declared with events, a run of public integer constants, and fields that carry form
' state between the members of this partial class. The constants run from 0 to 45 with no gaps, so
' each names a distinct position. None of the fields has an initializer, so strings start as
' Nothing, numbers as zero and Booleans as False until other code assigns them. The Public fields,
' such as EditMode and dtBankList, can also be assigned from outside the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this partial class bind to these controls with Handles clauses,
    ''' and Friend lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents ExcelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblLedgerBalance As System.Windows.Forms.Label
    Friend WithEvents chkPartyDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblProfit1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' The values are consecutive, so a constant inserted mid-list means renumbering every later
    ''' one, or two names would share a position.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const BId As Integer = 1
    Public Const IId As Integer = 2
    Public Const ICo As Integer = 3
    Public Const INa As Integer = 4
    Public Const BCo As Integer = 5
    Public Const EXD As Integer = 6
    Public Const MRP As Integer = 7
    Public Const Qty As Integer = 8
    Public Const Free As Integer = 9
    Public Const Unt As Integer = 10
    Public Const PRat As Integer = 11
    Public Const CRat As Integer = 12
    Public Const Rat As Integer = 13
    Public Const groAmt As Integer = 14
    Public Const DisPer As Integer = 15
    Public Const DisAmt As Integer = 16
    Public Const Amt As Integer = 17
    Public Const txbl As Integer = 18
    Public Const Ntxbl As Integer = 19
    Public Const CPer As Integer = 20
    Public Const CAmt As Integer = 21
    Public Const SPer As Integer = 22
    Public Const SAmt As Integer = 23
    Public Const IPer As Integer = 24
    Public Const IAmt As Integer = 25
    Public Const CSPer As Integer = 26
    Public Const CSAmt As Integer = 27
    Public Const TaxAmt As Integer = 28
    Public Const NetAmt As Integer = 29
    Public Const taxInc As Integer = 30
    Public Const BCT As Integer = 31
    Public Const HSN As Integer = 32
    Public Const Exp As Integer = 33
    Public Const TPer As Integer = 34
    Public Const SOH As Integer = 35
    Public Const ACP As Integer = 36
    Public Const MRat As Integer = 37
    Public Const ItTp As Integer = 38
    Public Const SUnt As Integer = 39
    Public Const Pak As Integer = 40
    Public Const QtS As Integer = 41
    Public Const QtM As Integer = 42
    Public Const Mnf As Integer = 43
    Public Const bdl As Integer = 44
    ''' <summary>
    ''' At 45 this is the largest value, so anything sized to hold every position needs 46 entries.
    ''' </summary>
    Public Const com As Integer = 45

    Dim obj As clsdbConnect

    Dim RowCount As Integer
    ''' <summary>
    ''' In Visual Basic one As clause types every name in its list, so both are String; the same
    ''' holds for the grouped Boolean and Integer declarations below.
    ''' </summary>
    Public VchType, ParentVoucher As String
    Public iLoad, isCashDesk As Boolean
    Public dtBankList As DataTable
    Public EditMode As Boolean
    Public Savings As Boolean

    Dim RefId As Integer
    Dim PrintScheme As String
    Dim DNP, SOP As Boolean
    Dim CreditLimit As Double
    Dim CreditDays, RowIndex As Integer

    Dim strSql As String

    Dim VchTypeID As Integer
    Dim VchMOP As String
    Dim MOPLock, PLLock As Boolean
    Dim PartyId As Integer
    Dim Party As String
    Dim Prefix As String
    Dim VchName As String
    Dim RefVch As String
    Dim TargetPoint As Integer
    Dim PointDiscount As Double
    Dim Redeem As Boolean
    Dim flgRewardPoints As Boolean
    Dim RewardType As String
    Dim Cancelled As Boolean
    Dim flgVoucherLoad, flgSalesManLoad, flgCounterLoad As Boolean

    Dim VchPL As String
    Dim VchAutoRoundoff As Boolean
    Dim VchSalesMan As Boolean
    Dim VchSalesManIds As String
End Class
