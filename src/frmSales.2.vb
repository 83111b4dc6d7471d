' Keeps the sales form's state (cost center defaulting to id 1, party GSTIN, sales value, voucher,
' salesman and counter tables) and disposes its designer components.
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim CostCenterId As Integer = 1
    Dim CostCenter As String = "MAIN"
    Dim PartyGSTIN As String = ""
    Dim SalesValue As Double = 0
    Dim dtVoucher As New DataTable
    Dim dtSalesMan As New DataTable
    Dim dtCounter As New DataTable
    Dim ccc As Integer = 0
    Dim interval As Integer = 0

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
            ' Base disposal sits in Finally so it still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
