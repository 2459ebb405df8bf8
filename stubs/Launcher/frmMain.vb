' Stand-in for the suite's launcher and sign-in, which are not rebuilt: a module tree (Sales, Manufacturing, QC,
' Warehouse) and a menu whose Views, Programs and Reports items open the view, program and report stand-ins of the
' selected module. Signing in sets the employee of UserName as the current user; the password is not checked.
Imports RKbaseCommon
Imports TelvaRaControlLib

Namespace Launcher
    Public Class frmMain
        Inherits Form

        ' Module, menu, caption, name, module of the item.
        Private Shared ReadOnly Items As String(,) = {
            {"Sales", "Views", "Sales Orders", "SalesOrder", "OrderProcessing"},
            {"Sales", "Views", "Bills of Lading", "BillOfLading", "OrderProcessing"},
            {"Sales", "Programs", "Shipping Dashboard", "ShippingDashboard", "OrderProcessing"},
            {"Sales", "Reports", "Sales Order Backlog", "SalesOrderBacklog", "OrderProcessing"},
            {"Manufacturing", "Views", "Shop Orders", "mfg_order", "Manufacturing"},
            {"Manufacturing", "Programs", "Order Requirements", "OrderRequirements2", "Manufacturing"},
            {"Manufacturing", "Reports", "Shop Orders", "ShopOrders", "Manufacturing"},
            {"QC", "Views", "Final Inspections", "lot", "QC"},
            {"QC", "Reports", "QC Priority List", "QCPriorityList.rpt", "QC"},
            {"Warehouse", "Views", "Purchase Orders", "POGoods", "Purchasing"},
            {"Warehouse", "Views", "Receipts", "Receipt", "Purchasing"},
            {"Warehouse", "Programs", "Warehouse Browser", "WarehouseBrowser", "Warehouse"},
            {"Warehouse", "Reports", "Department Inventory", "DepartmentInventory", "Warehouse"}}

        Public WithEvents tvModules As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private ReadOnly mMenu As New MenuStrip
        Public Property UserName As String
        Public Property Password As String

        Public Sub New()
            Text = "Launcher"
            For Each m In {"Sales", "Manufacturing", "QC", "Warehouse"}
                tvModules.Nodes.Add(m, m)
            Next
            For Each m In {"File", "Views", "Programs", "Reports", "Admin", "Help"}
                mMenu.Items.Add(New ToolStripMenuItem(m) With {.Tag = m})
            Next
            Controls.Add(tvModules)
            Controls.Add(mMenu)
            MainMenuStrip = mMenu
        End Sub

        Public Function MainMenu() As MenuStrip
            Return mMenu
        End Function

        ''' <summary>Signs the user in.</summary>
        Public Overloads Sub OnActivated()
            CommonRes.SignIn(UserName)
        End Sub

        Private Sub tvModules_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvModules.AfterSelect
            For Each menu As ToolStripMenuItem In mMenu.Items
                menu.DropDownItems.Clear()
                For i = 0 To Items.GetLength(0) - 1
                    If Items(i, 0) = e.Node.Text AndAlso Items(i, 1) = menu.Tag Then
                        Dim item As New ToolStripMenuItem(Items(i, 2)) With {.Tag = i}
                        AddHandler item.Click, AddressOf Item_Click
                        menu.DropDownItems.Add(item)
                    End If
                Next
            Next
        End Sub

        Private Sub Item_Click(sender As Object, e As EventArgs)
            Dim i As Integer = CType(sender, ToolStripItem).Tag
            Select Case Items(i, 1)
                Case "Views"
                    frmView.OpenView(Items(i, 3), Items(i, 4), "", "", False, 0)
                Case "Programs"
                    CType(CType(CommonRes.LoadProgram(Items(i, 3), Items(i, 4)), CommonRes.IRKbaseAction).DoAction("show"), Form).Show()
                Case "Reports"
                    RKbaseControlLib.RKbaseUIHelper.CreateReport(Items(i, 3), title:=Items(i, 2)).Execute()
            End Select
        End Sub
    End Class
End Namespace
