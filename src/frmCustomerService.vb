' Declares the controls a user control hosts and the private fields that carry its state. Each
' control is declared WithEvents, so handlers in other parts of this partial class can bind to it
' with Handles clauses. The non-control fields keep lookup values, loaded DataTables and DataViews
' between those handlers. Every part of the class reads and writes the same instance of each
' field.
Imports RKbaseControlLib
Imports RKbaseCommon
Imports CustCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomerService
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different object to a WithEvents field detaches its Handles-bound handlers from
    ''' the old object and attaches them to the new one, so these controls can be swapped without
    ''' rewiring events.
    ''' </summary>
    Friend WithEvents RKbaseLookup1 As RKbaseControlLib.RKbaseLookup
    Friend WithEvents lblExportToExcel As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBlanketsReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBlanketsExcel As System.Windows.Forms.LinkLabel
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer10 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgDepartmentInventory As RKbaseControlLib.RKbaseFilterGrid
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chbShowAllParts As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblQCQty As System.Windows.Forms.Label
    Friend WithEvents lblGoodQty As System.Windows.Forms.Label
    Friend WithEvents lblTotalQty As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' These fields are Private but shared by every part of this partial class. Until assigned, the
    ''' Boolean fields are False (mHideClosed True, as the lookup's box starts checked), the Integer
    ''' fields are 0, and the String fields are Nothing.
    ''' </summary>
    Private mInitializing As Boolean
    ''' <summary>
    ''' An unassigned enum field holds the value zero of LastQueryEnum.
    ''' </summary>
    Private mLastQuery As LastQueryEnum
    Private mCustomer As Integer
    Private mCustomerPO As String
    Private mSalesOrder As Integer
    Private mShopOrder As Integer
    Private mComponent As String
    Private mComponentTag As String
    Private mEmployee As Integer
    Private mMaterial As String
    Private mHideClosed As Boolean = True
    Private mIsClear As Boolean
    ''' <summary>
    ''' This field stays Nothing until some part of the class assigns an instance of the lookup
    ''' type.
    ''' </summary>
    Private mFilter As frmCustomerServiceLookup
    Private dtSOH As DataTable
    Private mReceived As DataTable
    ''' <summary>
    ''' A DataView over a table shows that table's row changes as they happen, and it can have its
    ''' own RowFilter and Sort, so two views can show different subsets of one table.
    ''' </summary>
    Private dvReceivedServices As DataView
    Private dvReceivedMaterial As DataView
    Private dtMfg As DataTable
    Private dtOpers As DataTable
    Private dtTC As DataTable
    Private dtParts As DataTable
    Private dtPartInventory As DataTable
    Private dtPartPOs As DataTable
    Private dtMatlPOs As DataTable
    Private dtMaterials As DataTable
    Private dtMatlInventory As DataTable
    Private dtMaterialCerts As DataTable
    Private dtServiceCerts As DataTable
    Private dtM2MMaterialCerts As DataTable
    Private dtM2MServiceCerts As DataTable
    Private dtShippingHistory As DataTable
    Private dtOutside As DataTable
    Private dsOutside As DataSet
    Private dtMovement As DataTable
    Private skipSalesOrders As Integer
End Class
