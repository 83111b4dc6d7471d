Imports System.Math
Imports System.Threading
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control here is declared WithEvents so that handlers in frmMain's other partial parts
    ''' can attach with Handles clauses. Renaming or removing a field breaks those clauses at
    ''' compile time. Assigning a new instance moves the handlers to the new object.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Each field's type is fixed here, so changing one, for example StatusStrip to another
    ''' ToolStrip kind, also changes which events and members every use of it can reach. As Friend
    ''' fields, these controls can be read or replaced by any code in the same assembly, not only by
    ''' frmMain.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' mnuMain is a ToolStrip, and the ToolStripMenuItem fields show in it only after they are
    ''' added to its Items or to another item's DropDownItems. The order of the fields in this list
    ''' does not set the order of the menu.
    ''' </summary>
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MastersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManufacturerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LedgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The misspelling is part of the identifier. Every reference and Handles clause must use this
    ''' exact spelling, although Visual Basic ignores letter case.
    ''' </summary>
    Friend WithEvents RecieptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripSeparator fields are ToolStripItems too, so they take a place in whatever Items
    ''' collection holds them. They are only drawn as divider lines and carry no command of their
    ''' own.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PurchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SupplierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' As with RecieptToolStripMenuItem, the misspelled name is the identifier that any handler
    ''' must reference.
    ''' </summary>
    Friend WithEvents ApplicatonSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrialBalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item's name does not follow the ...ToolStripMenuItem pattern of its neighbours, but it
    ''' is an ordinary ToolStripMenuItem and takes Handles clauses in the same way.
    ''' </summary>
    Friend WithEvents ToolStripMenuPettySales As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The four ToolStripStatusLabel fields display text only once they are added to a ToolStrip's
    ''' Items, such as StatusStrip. Their Text can be changed at run time without rebuilding that
    ''' strip.
    ''' </summary>
    Friend WithEvents ToolStripStatusUserName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusUrl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusServerName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents QuotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The trailing 1 is part of the name, as it is for ChangePasswordToolStripMenuItem1. Code must
    ''' refer to these names exactly as they are written.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OfferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemOfferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like every field above, this one is a reference type, so it holds Nothing until something
    ''' assigns it. Any code that uses these controls, including their Handles-bound events, can
    ''' work only after the controls have been created.
    ''' </summary>
    Friend WithEvents SoftwareUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This field is separate from the Timer's Tick event despite the shared name. A class-level
    ''' Dim is Private, so only frmMain's own partial parts can see it, unlike the Friend controls
    ''' above. It starts at 0.
    ''' </summary>
    Dim Tick As Integer
    ''' <summary>
    ''' Like Tick, this is Private to frmMain and starts as False until code in the class assigns
    ''' it.
    ''' </summary>
    Dim IL As Boolean
End Class
