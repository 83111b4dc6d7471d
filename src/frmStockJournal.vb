' Declares the designer half of a Windows Forms form: some label and toolbar controls, a block of
' public integer constants numbered 0 through 46, and form-level fields that the rest of the
' partial class shares. The constants are public, so code in other classes can refer to the same
' positions by name. None of the fields has an initializer, so each starts at its type default (0,
' False or Nothing) until other code sets it.
Imports FlexCell
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class handle these controls' events through Handles
    ''' clauses, and Friend makes the controls visible throughout the assembly.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblRInvNo As System.Windows.Forms.Label
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents ExcelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDFToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' The values run in order from 0 to 46 with no gaps or repeats, so a new constant should take
    ''' 47. Changing an existing value changes what every name-based reference points to.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const BId As Integer = 1
    Public Const IId As Integer = 2
    Public Const ICo As Integer = 3
    Public Const INa As Integer = 4
    Public Const BCo As Integer = 5
    Public Const EXD As Integer = 6
    Public Const QtyIn As Integer = 7

    Public Const QtyOut As Integer = 8
    Public Const FreIn As Integer = 9
    Public Const FreOut As Integer = 10

    Public Const Unt As Integer = 11
    Public Const PRat As Integer = 12
    Public Const CRat As Integer = 13
    Public Const SRP As Integer = 14
    Public Const SRat As Integer = 15
    Public Const MEP As Integer = 16
    Public Const MRP As Integer = 17

    Public Const GroAmt As Integer = 18
    Public Const DisPer As Integer = 19
    Public Const DisAmt As Integer = 20
    Public Const Amt As Integer = 21
    Public Const txbl As Integer = 22
    Public Const Ntxbl As Integer = 23

    Public Const CPer As Integer = 24
    Public Const CAmt As Integer = 25
    Public Const SPer As Integer = 26
    Public Const SAmt As Integer = 27
    Public Const IPer As Integer = 28
    Public Const IAmt As Integer = 29
    Public Const CSPer As Integer = 30
    Public Const CSAmt As Integer = 31
    Public Const TaxAmt As Integer = 32

    Public Const NetAmt As Integer = 33
    Public Const PInc As Integer = 34
    Public Const SInc As Integer = 35

    Public Const BCT As Integer = 36
    Public Const HSN As Integer = 37
    Public Const Exp As Integer = 38

    Public Const TPer As Integer = 39
    Public Const SOH As Integer = 40
    Public Const AQt As Integer = 41
    Public Const ItTp As Integer = 42
    Public Const SUnt As Integer = 43
    Public Const Pak As Integer = 44
    Public Const Mnf As Integer = 45
    Public Const bdl As Integer = 46

    ''' <summary>
    ''' Nothing is assigned here, so this stays Nothing until other code creates it.
    ''' </summary>
    Private obj As clsdbConnect
    Dim RowCount As Integer
    Public Qty As Integer
    Public Free As Integer
    Public Rat As Integer
    Public TaxInc As Integer
    Public VchType As String
    Public ParentVoucher As String
    Dim EditMode As Boolean
    Dim RefID As Integer
    Dim RatePerCal As Boolean
    Public iLoad As Boolean

    Dim bs As BindingSource
    Dim dt As DataTable

    Dim RowIndex As Integer
    ''' <summary>
    ''' Typed as Object, so it can hold Nothing or a value of any type, unlike the String field
    ''' beside it.
    ''' </summary>
    Dim CostCenterId As Object
    Dim CostCenter As String
    Dim PartyGSTIN As String
    Dim VchName As String
    Dim VchTypeID As Integer
    Dim Savings As Boolean

    Dim strSql As String
    Dim dtVoucher As DataTable
    Dim dtSalesMan As DataTable
    Dim dtCounter As DataTable
    ''' <summary>
    ''' In Visual Basic one As clause covers every name in the list, so all three flags are Boolean
    ''' and start as False.
    ''' </summary>
    Dim flgVoucherLoad, flgSalesManLoad, flgCounterLoad As Boolean
    Dim VchSalesMan As Boolean
    Dim VchSalesManIds As String
    Dim interval As Integer
End Class
