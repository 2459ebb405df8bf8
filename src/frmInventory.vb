Imports TelvaRaControlLib.ctlView
Imports System.Text.RegularExpressions
Imports TelvaRaCommon.CommonRes
Imports TelvaRaCommon
Imports TelvaRaControlLib
Imports CustCommon
Imports TelvaRaCommon.MSSqlHelper


''' <summary>
''' Start panel for inventory and purchasing. Image links open new documents with preset header
''' fields, Browse links open list views, and the two tabs host browse controls for open purchase
''' orders and receipts.
''' </summary>
Public Class frmInventory

    ''' <summary>
    ''' Handlers attached to ActionRequest receive one String and return nothing, because the event
    ''' is declared with the Action(Of String) delegate type rather than a custom delegate.
    ''' </summary>
    Public Event ActionRequest As Action(Of String)

    ''' <summary>
    ''' Which browse tab is active; see CurrentItem.
    ''' </summary>
    Public Enum CurrentInventoryItem
        ''' <summary>
        ''' PO takes the implicit value 0, so a CurrentInventoryItem variable that was never
        ''' assigned reads as PO.
        ''' </summary>
        PO
        ''' <summary>
        ''' Receipt takes the implicit value 1. CurrentItem also returns it for any tab that is not
        ''' tabPOs.
        ''' </summary>
        Receipt
    End Enum

    ''' <summary>
    ''' An imperial size made of a whole part (Hole) and a fraction (D1/D2). Size holds the decimal
    ''' inch value.
    ''' </summary>
    Public Structure MSize
        ''' <summary>
        ''' Holds the whole part plus the fraction as one decimal-inch number. The constructor fills
        ''' it, and Description2 converts it to millimetres.
        ''' </summary>
        Public Size As Double
        ''' <summary>
        ''' Whole inches, taken unchanged from the constructor's holeCount. It is added into Size
        ''' and printed in front of the fraction by Description.
        ''' </summary>
        Public Hole As Integer
        ''' <summary>
        ''' Numerator of the fraction as a whole number. It stays 0 when the constructor's text has
        ''' no slash.
        ''' </summary>
        Public D1 As Integer
        ''' <summary>
        ''' Denominator of the fraction as a whole number. Like D1, it is 0 when the text has no
        ''' slash, which is why Description can show "0/0''".
        ''' </summary>
        Public D2 As Integer

        ''' <summary>
        ''' With Hole 1, D1 3 and D2 8 this gives "1 3/8''"; with Hole 0 only "3/8''" appears. Hole
        ''' values below 1 show no whole part.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                If Hole > 0 Then
                    ' Format index 2 is Hole and is placed first, so the text reads whole,
                    ' numerator, denominator: Hole 2, D1 1, D2 4 gives "2 1/4''". The doubled
                    ' apostrophe is two literal single quotes, because VB strings escape only
                    ' double quotes.
                    Return String.Format("{2} {0}/{1}''", D1, D2, Hole)
                Else
                    ' Gives the same fraction text as the Format branch but without the whole
                    ' part, so D1 5 and D2 16 give "5/16''".
                    Return $"{D1}/{D2}''"
                End If

            End Get
        End Property

        ''' <summary>
        ''' Converts inches at 25.4 mm per inch to four decimals: a Size of 1.375 gives "34.9250mm".
        ''' </summary>
        Public ReadOnly Property Description2 As String
            Get
                ' The 0.0000 format always prints four decimals and rounds the fifth: Size 0.5
                ' gives "12.7000mm". The decimal separator follows the current culture.
                Return $"{Size * 25.4:0.0000}mm"
            End Get
        End Property

        ''' <summary>
        ''' dec is either a whole number or "numerator/denominator", and holeCount is the whole part
        ''' added to it. New MSize("3/8", 1) gives D1 3, D2 8 and Size 1.375. Anything after a
        ''' second slash is ignored.
        ''' </summary>
        Public Sub New(dec As String, Optional holeCount As Integer = 0)
            ' Splitting on '/' gives one element when there is no slash and two for "a/b". Extra
            ' slashes only add more elements, and those are never read.
            Dim ps As String() = dec.Split("/"c)
            ' Hole is assigned before the branch because both branches add it into Size.
            Me.Hole = holeCount

            ' Without a slash, D1 and D2 stay 0, so Description shows "0/0''" and only Size
            ' carries the value. New MSize("2", 1) gives a Size of 3.
            If ps.Length = 1 Then
                ' The whole-number branch reads the text through GetInt, while the fraction branch
                ' uses GetDbl.
                Size = GetInt(ps(0)) + Me.Hole
            Else
                ' D1 and D2 are rounded to whole numbers by CInt (half to even), while Size uses
                ' the unrounded parts.
                D1 = CInt(GetDbl(ps(0)))
                D2 = CInt(GetDbl(ps(1)))

                ' The sum uses the unrounded parts. With Hole 0, "2.5/8" gives D1 2 (CInt rounds
                ' half to even) but a Size of 0.3125.
                Size = Me.Hole + GetDbl(ps(0)) / GetDbl(ps(1))
            End If


        End Sub
    End Structure

    ''' <summary>
    ''' Any tab other than tabPOs, including no selection, reports Receipt.
    ''' </summary>
    Public ReadOnly Property CurrentItem As CurrentInventoryItem
        Get
            ' The test compares control references, not captions or indexes, so renaming or
            ' reordering the tabs does not change which value is returned.
            If TabBrowseItems.SelectedTab Is tabPOs Then
                ' Only the exact tabPOs page object leads here.
                Return CurrentInventoryItem.PO
            Else
                ' The fallback also covers a Nothing SelectedTab, for example when the tab control
                ' has no pages.
                Return CurrentInventoryItem.Receipt
            End If
        End Get
    End Property

    ''' <summary>
    ''' Opens a new WarehouseRequest of type "S" on warehouse 8. Each dictionary entry takes the
    ''' value first and the field name second, and the comma list names the same fields.
    ''' </summary>
    Private Sub lblOutsideService_Clicked(sender As Object, e As EventArgs) Handles lblOutsideService.Clicked
        ' The Try covers building the preset dictionary and opening the view. Any exception is
        ' shown through ErrHandler instead of escaping the Clicked handler.
        Try

            ' The wait cursor is set on this form, so it shows while the pointer is over the panel
            ' and until Finally restores Default.
            Cursor = Cursors.WaitCursor
            ' A fresh dictionary is built on every click, so presets never carry over from an
            ' earlier click or from another link.
            Dim d As New TelvaRaDictionary()
            ' Type "S" is the only value that differs from the Shipping link, which also uses
            ' warehouse 8 but type "I".
            d.Add("S", "WarehouseRequestHeader.Type")
            ' The warehouse id is passed as the Integer 8, not as text, while the type above is a
            ' String.
            d.Add(8, "WarehouseRequestHeader.WarehouseMasterID")
            ' The new document opens maximised, and the third argument lists the two dictionary
            ' keys in the order they were added.
            frmView.OpenViewAsNew("WarehouseRequest", "Warehouse", "WarehouseRequestHeader.Type,WarehouseRequestHeader.WarehouseMasterID", d, FormWindowState.Maximized)

        Catch ex As Exception
            ' ErrHandler receives an empty second argument here and in every other handler on this
            ' panel.
            ErrHandler.ShowErr(ex, "")
        Finally
            ' The cursor is restored in Finally, so it resets even when opening the view fails.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Issue uses type "R" on warehouse 2, the same warehouse as Return Material.
    ''' </summary>
    Private Sub lblIssueMaterial_Clicked(sender As Object, e As EventArgs) Handles lblIssueMaterial.Clicked
        ' The structure matches the Outside Services handler; only the type letter and the
        ' warehouse number differ.
        Try

            ' The cursor is set before any work, so the user sees it while the new view loads.
            Cursor = Cursors.WaitCursor
            Dim d As New TelvaRaDictionary()
            ' Type "R" pairs with warehouse 2 on the next line. Return Material shares that
            ' warehouse but uses "D".
            d.Add("R", "WarehouseRequestHeader.Type")
            ' The warehouse number is an Integer in the dictionary, so the field receives a
            ' number, not the text "2".
            d.Add(2, "WarehouseRequestHeader.WarehouseMasterID")
            ' The field list repeats the two dictionary keys, comma-separated with no spaces, in
            ' the same order as they were added.
            frmView.OpenViewAsNew("WarehouseRequest", "Warehouse", "WarehouseRequestHeader.Type,WarehouseRequestHeader.WarehouseMasterID", d, FormWindowState.Maximized)
        Catch ex As Exception
            ' Errors are shown to the user, and the handler then falls through to Finally to reset
            ' the cursor.
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens POGoods with no preset fields. The tools-and-supplies link opens the same view with
    ''' IsMisc and Type preset.
    ''' </summary>
    Private Sub lblPurchaseOrder_Clicked(sender As Object, e As EventArgs) Handles lblPurchaseOrder.Clicked
        ' The Try, cursor and Finally pattern here matches the other image links.
        Try

            Cursor = Cursors.WaitCursor
            ' The dictionary stays empty. It is still passed because OpenViewAsNew takes it as a
            ' parameter alongside the empty field list.
            Dim d As New TelvaRaDictionary()
            ' An empty field list together with an empty dictionary means the new POGoods document
            ' starts with no preset header values.
            frmView.OpenViewAsNew("POGoods", "Purchasing", "", d, FormWindowState.Maximized)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same POGoods view as lblPurchaseOrder, preset with IsMisc 1 and Type "oGoods".
    ''' </summary>
    Private Sub lblPurchaseTools_Clicked(sender As Object, e As EventArgs) Handles lblPurchaseTools.Clicked
        ' The handler differs from lblPurchaseOrder_Clicked only in the two presets added below.
        Try

            Cursor = Cursors.WaitCursor
            Dim d As New TelvaRaDictionary()
            ' IsMisc is passed as the Integer 1, not a Boolean True, so the field receives the
            ' number 1.
            d.Add(1, "POHeader.IsMisc")
            ' Type is the text "oGoods". Both keys are repeated in the comma list of the next
            ' call, in this order.
            d.Add("oGoods", "POHeader.Type")
            ' Same view and module as the plain purchase-order link; the presets are what make the
            ' new document a miscellaneous one.
            frmView.OpenViewAsNew("POGoods", "Purchasing", "POHeader.IsMisc,POHeader.Type", d, FormWindowState.Maximized)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a blank Receipt document in the Purchasing module, maximised and with no preset header
    ''' fields, using the same cursor and error pattern as the other image links.
    ''' </summary>
    Private Sub lblReceipt_Clicked(sender As Object, e As EventArgs) Handles lblReceipt.Clicked
        Try

            Cursor = Cursors.WaitCursor
            Dim d As New TelvaRaDictionary()
            ' The empty field list and the empty dictionary go together; neither names a header
            ' field.
            frmView.OpenViewAsNew("Receipt", "Purchasing", "", d, FormWindowState.Maximized)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' DATA1 is set before Execute so the program has it when it runs. If LoadProgram returns
    ''' Nothing, the property access throws and the error goes to ErrHandler.
    ''' </summary>
    Private Sub lblWarehouseBrowser_Clicked(sender As Object, e As EventArgs) Handles lblWarehouseBrowser.Clicked
        ' Every failure, including one from LoadProgram or from Execute, lands in the Catch and
        ' then in Finally.
        Try

            Cursor = Cursors.WaitCursor
            ' LoadProgram receives a program name and a module name. The result is used only
            ' through IRKbaseItemObject, so this handler relies on just its ItemProperties indexer
            ' and Execute.
            Dim program As IRKbaseItemObject = LoadProgram("ProductBrowser", "TechEquipment")
            ' The key "DATA1" and the value "browser" are plain strings set on the loaded program
            ' before it runs.
            program.ItemProperties("DATA1") = "browser"
            ' Execute is the last step in the Try, so the cursor is restored only after it returns
            ' or throws.
            program.Execute()

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Seeds InventoryOperations with a receipt of 10000 for every department paired with each
    ''' material, each distinct component child in ComponentStructure, and each ComponentBegin of a
    ''' first lot (PrevMfgLotID null or 0, ComponentBegin not empty). With 50 materials and 4
    ''' departments, the first block alone adds 200 rows.
    ''' </summary>
    Private Sub lblPost_Load(sender As Object, e As EventArgs)

        ' One Try covers all three seeding blocks and the Update, so any failure skips the success
        ' message and goes to ErrHandler.
        Try

            ' The wait cursor stays for the whole run, which issues several queries before the
            ' single Update at the end.
            Cursor = Cursors.WaitCursor

            Dim sql As String
            ' Every column is selected, but only MaterialCode and UnitCode are read from each
            ' material row.
            sql = "SELECT * FROM Materials"
            Dim materials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)
            sql = "SELECT * FROM Departments"
            ' Departments are loaded once and used as the inner loop of all three blocks, so every
            ' entity is paired with every department.
            Dim departaments As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)
            ' The table name matches the database table, and the table starts with no rows, so
            ' each row built below is a new row for the Update.
            Dim operations As New DataTable("InventoryOperations")
            ' FillSchema is given the full InventoryOperations select so that the rows created
            ' below carry that table's columns.
            GlobalMSSqlHelper.FillSchema(operations, "SELECT * FROM InventoryOperations")
            ' Outer loop over materials, inner loop over departments. With M materials and D
            ' departments this block adds M times D rows.
            For Each row As DataRow In materials.Rows
                For Each dRow As DataRow In departaments.Rows
                    ' NewRow creates a detached row. It joins the table only at Rows.Add, so a
                    ' failure while setting a column leaves that row out.
                    Dim opRow As DataRow = operations.NewRow
                    opRow("DepartmentID") = dRow("DepartmentID")
                    opRow("EntityType") = "Matl"
                    opRow("EntityID") = row("MaterialCode")
                    ' Qty and SignQty both get the same positive 10000.
                    opRow("Qty") = 10000
                    opRow("SignQty") = 10000
                    opRow("Status") = 1
                    ' Date.Now is read separately for each row, so rows from one run can carry
                    ' slightly different times.
                    opRow("Date") = Date.Now
                    opRow("OperationCode") = "WHRecv"
                    opRow("AutoGenerated") = 1
                    opRow("CreatedBy") = 5
                    ' Materials carry their own UnitCode across; the component blocks below use a
                    ' fixed unit instead.
                    opRow("UnitCode") = row("UnitCode")
                    opRow("Quality") = 1
                    opRow("Closed") = 0
                    operations.Rows.Add(opRow)
                Next
            Next
            ' DISTINCT keeps one row per child even when it appears in several structures.
            sql = "select distinct ChildID from ComponentStructure"
            ' The materials variable is reused for the child list, and from here its rows have
            ' only a ChildID column.
            materials = GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each row As DataRow In materials.Rows
                For Each dRow As DataRow In departaments.Rows
                    Dim opRow As DataRow = operations.NewRow
                    opRow("DepartmentID") = dRow("DepartmentID")
                    ' EntityType "Comp" separates these rows from the "Matl" rows of the first
                    ' block.
                    opRow("EntityType") = "Comp"
                    ' EntityID takes the ChildID text exactly as the DISTINCT query returned it.
                    opRow("EntityID") = row("ChildID")
                    opRow("Qty") = 10000
                    opRow("SignQty") = 10000
                    opRow("Status") = 1
                    opRow("Date") = Date.Now
                    opRow("OperationCode") = "WHRecv"
                    opRow("AutoGenerated") = 1
                    opRow("CreatedBy") = 5
                    ' Components take the fixed unit "pcs"; materials take their own UnitCode.
                    opRow("UnitCode") = "pcs"
                    opRow("Quality") = 1
                    opRow("Closed") = 0
                    operations.Rows.Add(opRow)
                Next
            Next

            ' There is no DISTINCT here, so a ComponentBegin shared by several first lots gets one
            ' row per lot in each department.
            sql = "select ComponentBegin from mfglot where isnull(PrevMfgLotID, 0)=0 and isnull(ComponentBegin, '') <> ''"
            ' The variable is reused again, now holding only ComponentBegin values.
            materials = GlobalMSSqlHelper.LoadDataTable(sql, False)
            For Each row As DataRow In materials.Rows
                For Each dRow As DataRow In departaments.Rows
                    Dim opRow As DataRow = operations.NewRow
                    opRow("DepartmentID") = dRow("DepartmentID")
                    opRow("EntityType") = "Comp"
                    ' EntityID takes the ComponentBegin text, the same field the previous block
                    ' fills with ChildID. An ID that is both a structure child and a first-lot
                    ' ComponentBegin therefore gets two rows per department, one from each block.
                    opRow("EntityID") = row("ComponentBegin")
                    opRow("Qty") = 10000
                    opRow("SignQty") = 10000
                    opRow("Status") = 1
                    opRow("Date") = Date.Now
                    opRow("OperationCode") = "WHRecv"
                    opRow("AutoGenerated") = 1
                    opRow("CreatedBy") = 5
                    opRow("UnitCode") = "pcs"
                    opRow("Quality") = 1
                    opRow("Closed") = 0
                    operations.Rows.Add(opRow)
                Next
            Next

            ' Nothing reaches the database until this single Update. A failure while building rows
            ' leaves InventoryOperations unchanged.
            GlobalMSSqlHelper.Update(operations)
            ' The message appears only when Update returns without throwing. It does not report
            ' how many rows were posted.
            MessageBox.Show("Material & Components successfully posted to departments.")

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            ' The cursor is reset in every case, including after an error message has been closed.
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The requisition and material-issue links open the same WarehouseRequest list and differ only
    ''' in the last argument. The Browse links set no wait cursor.
    ''' </summary>
    Private Sub lnkViewRequisitions_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewRequisitions.LinkClicked
        ' An error while opening the list is shown through ErrHandler, and the panel stays usable.
        Try
            ' OpenView gets the view name, the module, two empty strings and False ahead of the
            ' final number. Only that number separates this list from the material-issue one.
            frmView.OpenView("WarehouseRequest", "Warehouse", String.Empty, String.Empty, False, 3)

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lnkViewMaterialIssues_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewMaterialIssues.LinkClicked
        ' Same Try and ErrHandler shape as the requisitions link, with no cursor change.
        Try
            ' The final argument 1 is the only difference from the requisitions call, which passes
            ' 3.
            frmView.OpenView("WarehouseRequest", "Warehouse", String.Empty, String.Empty, False, 1)

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lnkViewPurchaseOrders_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewPurchaseOrders.LinkClicked
        ' The Browse pattern is the same as the warehouse links but aimed at the Purchasing
        ' module.
        Try
            ' POGoods is the same view that lblPurchaseOrder_Clicked opens as a new document; here
            ' it opens as a list.
            frmView.OpenView("POGoods", "Purchasing", String.Empty, String.Empty, False, 5)

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same POGoods list as lnkViewPurchaseOrders, with 7 instead of 5 as the last argument.
    ''' </summary>
    Private Sub lblBrowsePOOther_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblBrowsePOOther.LinkClicked
        Try
            ' Apart from the final number, the arguments are identical to the purchase-order list
            ' call.
            frmView.OpenView("POGoods", "Purchasing", String.Empty, String.Empty, False, 7)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub lnkViewReceipts_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkViewReceipts.LinkClicked
        ' Errors are reported the same way as in the other Browse links.
        Try
            ' Receipts pass 0 as the final argument, where the purchase-order lists pass 5 and 7.
            frmView.OpenView("Receipt", "Purchasing", String.Empty, String.Empty, False, 0)

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each click opens another non-modal frmDepartmentInventory. There is no Try here, so a
    ''' failure while creating it does not go to ErrHandler.
    ''' </summary>
    Private Sub lblSyncInventory_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblSyncInventory.LinkClicked
        ' A new instance is created on every click and never stored, so this panel keeps no
        ' reference it could use to close or reuse the window.
        Dim f As New frmDepartmentInventory()
        ' Show returns at once, so the handler ends while the new form stays open on its own.
        f.Show()
    End Sub

    ''' <summary>
    ''' Copies raw-material part numbers from the FoxPro inmast table into Materials when no
    ''' Materials row has that code yet. The connection comes from the setting read by SettingStr.
    ''' </summary>
    Private Sub ImportNotFound()

        ' SettingStr("M2M") supplies the FoxPro connection. FoxProHelper reads the legacy data,
        ' while GlobalMSSqlHelper checks and writes the target.
        Dim fpro As New FoxProHelper(SettingStr("M2M"))
        ' Only rows with fgroup 'Mat' and flocate1 'RM' are read. DISTINCT applies to the whole
        ' selected column set, not to fpartno alone.
        Dim dt As DataTable = fpro.LoadDataTable("select distinct fpartno, fdescript, fmeasure, fonhand, fnusrqty1 from inmast where fgroup='Mat' and flocate1='RM'", False)
        ' res starts empty and gets the Materials column layout, so every row added to it is a new
        ' insert when Update runs.
        Dim res As New DataTable()
        GlobalMSSqlHelper.FillSchema(res, "SELECT * FROM Materials")

        Dim partno As String
        Dim nRow As DataRow
        ' Holds the trimmed, cut-down codes already queued in res during this run.
        Dim imported As New List(Of String)

        ' Each FoxPro row costs one count query against Materials, so a large legacy table means
        ' as many round trips.
        For Each row As DataRow In dt.Rows
            ' Codes are trimmed and cut to at most 40 characters, so a 45-character part number
            ' keeps its first 40. Two legacy numbers can therefore end up with the same code, even
            ' though the query is DISTINCT on the raw value.
            partno = row("fpartno").ToString.Trim.Substring(0, Math.Min(40, row("fpartno").ToString.Trim.Length))
            ' The database check cannot see rows added to res during this loop. The imported list
            ' catches codes repeated within the batch, so the first legacy row wins.
            If GetInt(GlobalMSSqlHelper.ExecuteScalar("select count(*) from Materials where MaterialCode=@PARAM0", partno)) = 0 Then
                ' This check runs only after the database count came back zero, so codes already
                ' in Materials never enter the list.
                If imported.Contains(partno) Then Continue For
                imported.Add(partno)

                nRow = res.NewRow
                ' The code stored is the trimmed, truncated partno, not the raw fpartno text.
                nRow("MaterialCode") = partno
                nRow("Description") = row("fdescript").ToString.Trim
                nRow("UnitCode") = row("fmeasure").ToString.Trim
                ' Every imported row gets ObjectType "M" and FolderID "493" as fixed values.
                nRow("ObjectType") = "M"
                nRow("FolderID") = "493"
                ' The weight is read from fnusrqty1 through GetDbl; the description and unit above
                ' are trimmed the same way as the part number.
                nRow("UnitWeight") = GetDbl(row("fnusrqty1").ToString.Trim)
                ' A row that Rows.Add rejects, for example one that breaks a table constraint, is
                ' reported and skipped, and the loop goes on with the next row.
                Try
                    res.Rows.Add(nRow)
                Catch ex As Exception
                    ErrHandler.ShowErr(ex, "")
                End Try
            End If
        Next

        ' Rows are written only here, in one Update after the loop. An exception before this point
        ' writes nothing.
        GlobalMSSqlHelper.Update(res)

    End Sub

    ''' <summary>
    ''' For each StandartMaterialMaster row whose MaterialID starts with "Al", loads the record,
    ''' writes TypeID and saves it through the data-set manager.
    ''' </summary>
    Private Sub RecalculateCodeAndDescription()

        ' LIKE 'Al%' matches MaterialIDs that begin with Al under the database collation, so case
        ' sensitivity follows that collation.
        Dim materialsDT As DataTable = GlobalMSSqlHelper.LoadDataTable("select * FROM StandartMaterialMaster where MaterialID like 'Al%'", False)

        ' The manager is built on the helper's connection and transaction objects, so its work
        ' runs alongside any transaction already open on the helper.
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' Init names the BOM module, the StandartMaterialMaster table and a CommonCalcs instance,
        ' the same setup the Grade routines use.
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' An initial load with an empty key and True runs once before the loop. Each row is then
        ' reloaded by its own MaterialID with False.
        mDM.LoadRecord("", True)

        For Each row As DataRow In materialsDT.Rows
            ' The MaterialID comes from the row loaded by the earlier select, so rows added after
            ' that select are not visited.
            mDM.LoadRecord(row("MaterialID"), False)
            ' TypeID is set to "Br" and then to "Al". The second write wins, so swapping these two
            ' lines would save "Br".
            mDM.DS.SafeSet("Br", "StandartMaterialMaster", "TypeID", 0)
            mDM.DS.SafeSet("Al", "StandartMaterialMaster", "TypeID", 0)
            ' Save runs for each row. Rows saved before a failure stay saved, and because there is
            ' no Try here an exception ends the loop and leaves the remaining rows untouched.
            mDM.Save()

        Next


    End Sub

    ''' <summary>
    ''' Renames every StandartMaterialMaster row whose TempMaterialID differs from its MaterialID.
    ''' Rows where either column is NULL are not returned, because &lt;&gt; against NULL is never
    ''' true in SQL.
    ''' </summary>
    Private Sub UpdateMaterialCodes()
        ' Every column is selected, but only MaterialID, TempMaterialID and MaterialDescription
        ' are passed on.
        Dim sql As String = "select * from StandartMaterialMaster where MaterialID<>TempMaterialID"
        ' The list is read once, before any rename, so renames made in the loop do not change
        ' which rows are visited.
        Dim dt As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        ' Each row gets its own transaction inside UpdateMaterialCode. A failure rolls back only
        ' that code, and the loop goes on with the next row.
        For Each row As DataRow In dt.Rows
            ' MaterialDescription becomes the new Description in Materials and the EntityDesc
            ' written into PODetail and LotMaster.
            UpdateMaterialCode(row("MaterialID"), row("TempMaterialID"), row("MaterialDescription"))
        Next
    End Sub

    ''' <summary>
    ''' Moves every reference from oldCode to newCode across Materials, StandartMaterialMaster and
    ''' five referencing tables in one transaction. When newCode already exists in Materials, the
    ''' old master rows are merged away instead of renamed: renaming A to B while B exists points
    ''' PODetail rows from A to B and then deletes A.
    ''' </summary>
    Private Sub UpdateMaterialCode(oldCode As String, newCode As String, newDescription As String)
        Dim sql As String
        ' Stays False unless the merge branch is taken, and it decides whether the old master rows
        ' are deleted at the end.
        Dim newCodeExists As Boolean = False
        ' The sql variable is reused for each statement, and each statement runs as soon as it is
        ' assigned.
        Try
            ' All statements below share this transaction. Any failure rolls every table back to
            ' its state before the call.
            GlobalMSSqlHelper.BeginTransaction()


            ' This count decides between renaming the old master rows and merging them into an
            ' existing newCode.
            If GetInt(GlobalMSSqlHelper.ExecuteScalar("Select count(*) from Materials where MaterialCode=@PARAM0", newCode)) = 0 Then
                'Update Materials
                sql = "update Materials set MaterialCode=@PARAM1, Description=@PARAM2 WHERE MaterialCode=@PARAM0"
                ' Parameters bind by position: oldCode is @PARAM0, newCode @PARAM1 and
                ' newDescription @PARAM2.
                GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode, newDescription)

                'Update StandartMaterialMaster
                sql = "update StandartMaterialMaster set MaterialID=@PARAM1 where MaterialID=@PARAM0"
                ' In the rename branch the StandartMaterialMaster row is renamed here; in the
                ' merge branch it is deleted near the end instead.
                GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode)
            Else
                ' The flag is the only thing the merge branch does at this point. The rows for
                ' newCode in Materials are left as they were.
                newCodeExists = True
            End If

            ' These five updates run in both branches, so references follow newCode whether the
            ' master row was renamed or merged.
            sql = "update OperationDetailToMatl set MaterialCode=@PARAM1 WHERE MaterialCode=@PARAM0"
            ' Only MaterialCode changes in this table, with no description column.
            GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode)

            'Update Material2Supplier
            sql = "update Material2Supplier set MaterialCode=@PARAM1 WHERE MaterialCode=@PARAM0"
            ' Supplier links move to newCode. If newCode already had its own supplier rows, both
            ' sets are kept side by side.
            GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode)

            'Update PODetail
            sql = "update PODetail set EntityID=@PARAM1, EntityCode=@PARAM1, EntityDesc=@PARAM2 where EntityID=@PARAM0"
            ' PODetail rows are matched on EntityID alone. EntityID and EntityCode both take
            ' newCode, and EntityDesc takes the new description.
            GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode, newDescription)

            'Update LotMaster
            sql = "update LotMaster set EntityID=@PARAM1, EntityCode=@PARAM1, EntityDesc=@PARAM2 where EntityID=@PARAM0"
            ' LotMaster is updated the same way as PODetail, so existing lots show the new code
            ' and description.
            GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode, newDescription)

            sql = "update OperationDefToRawMaterial set MaterialCode=@PARAM1 where MaterialCode=@PARAM0"
            ' This is the fifth reference update. Like OperationDetailToMatl and
            ' Material2Supplier, it changes only MaterialCode and no description.
            GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode, newCode)

            ' In the merge branch the references have moved above and the old master rows are
            ' deleted last, so nothing still points at oldCode once its master rows are gone.
            If newCodeExists Then
                sql = "delete from StandartMaterialMaster where MaterialID=@PARAM0"
                ' Both deletes use oldCode only. newCode's existing master rows stay as they were,
                ' so its description is not replaced in the merge branch.
                GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode)

                sql = "delete from Materials where MaterialCode=@PARAM0"
                ' Materials is cleared last, after every table that referred to oldCode has been
                ' moved.
                GlobalMSSqlHelper.ExecuteNonQuery(sql, oldCode)

            End If

            ' Commit is the last statement of the Try and is reached only when every update and
            ' delete has run.
            GlobalMSSqlHelper.CommitTransaction()

        Catch ex As Exception
            ' Rollback runs before the error is shown, so the transaction is not held open while
            ' the message is on screen.
            GlobalMSSqlHelper.RollbackTransaction()
            ' By the time the error is shown, nothing from this call remains in the database.
            ErrHandler.ShowErr(ex, "")
        End Try


    End Sub

    ''' <summary>
    ''' Splits each legacy Materials code starting with "Ss" into StandartMaterialMaster fields:
    ''' type, a six-character DimA, assortment, subtype, options, tolerance and DimB. Each
    ''' recognised piece is cut out of the working copy mts, and whatever is left is printed for
    ''' review. Example: "Ss1.2500x0.5000" gives DimA 1.25 and then DimB 0.5, leaving nothing.
    ''' </summary>
    Private Sub GradeSsMaterial()
        ' The sql text is built once from the fixed prefix before any table is loaded.
        Dim sql As String
        ' The two-letter prefix drives the LIKE filter, the option and subtype lookups and TypeID.
        ' The other Grade routines differ mainly in this value.
        Dim materialType As String = "Ss"
        ' The prefix is a literal from the line above, so the pattern is 'Ss%'.
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        ' One variable serves every parse in the loop, DimA, Tolerance and DimB, and each write
        ' uses it right after its own parse succeeds.
        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' The manager is set up once per run, and every legacy row then reuses it through AddNew.
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' LoadRecord(0, True) runs once, before the first AddNew.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        ' The list is rebuilt for each option row, so aliases never carry over from one option to
        ' the next.
        Dim options As List(Of String)

        ' A match needs a '/' followed by one digit, a point and exactly four digits, so "/0.005"
        ' with three decimals does not match.
        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        ' The '±' is matched as that exact character, so a code has to contain it for this pattern
        ' to hit.
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        ' Only a lowercase 'x' matches, because Regex is case-sensitive by default, so "X0.5000"
        ' stays in the leftover text.
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        ' Each legacy row is handled on its own, and an error in one row does not stop the next.
        For Each row As DataRow In dtMaterials.Rows
            ' mts starts as the whole code and is cut down step by step. It is declared outside
            ' the Try so the leftover check after End Try can read it even when parsing stopped
            ' part way.
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' One new record per legacy code. MaterialID takes the full code before mts is cut
                ' down.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                ' Drops the two-letter type prefix that the LIKE filter matched.
                mts = mts.Remove(0, 2)


                ' Takes the next six characters as DimA, e.g. "1.2500". A code shorter than eight
                ' characters throws here, and the rest of that row is skipped. When the six
                ' characters do not parse, they stay in mts for the later steps.
                Dim sizeA = mts.Substring(0, 6)
                ' The Decimal variable is passed to a Double ByRef parameter, so VB converts the
                ' parsed value back to Decimal after the call. Both this parse and the Decimal
                ' parses below follow the current culture's number format.
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If


                ' itm is reused for every option row added to StandartMaterialOptions.
                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    ' SMA is sorted ascending by ID, so when one ID is the start of another, the
                    ' shorter one is tried first. Only the first ID found is used, and Replace
                    ' removes every occurrence of it.
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                ' Subtypes come longest SubTypeNo first, so "123" is tried before "12" and a
                ' shorter number cannot consume part of a longer one. For each row the Name is
                ' tried before the number, and the first hit ends the search.
                For Each row0 As DataRow In SMST_.Rows
                    ' Name is compared as text, so a Name of "Round" is found anywhere in mts,
                    ' even inside a longer word.
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    ' The number test runs only when the Name of the same row was not found.
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                ' Option rows come longest ID first, so "AGP" runs before "GP". That way "GP
                ' Accuracy" is claimed whole by AGP, instead of GP removing "GP" and leaving "
                ' Accuracy". Several options can match one code, and each match adds its own
                ' StandartMaterialOptions row.
                For Each row0 As DataRow In sdtMat_Options.Rows

                    ' A new empty list for the current option row, filled by the Select Case
                    ' below.
                    options = New List(Of String)

                    ' Known IDs map to the spellings found in legacy codes. Any other ID is
                    ' matched on the ID itself.
                    Select Case row0("ID").ToString
                        ' "G&P" is tried before "GP", so the ampersand goes with it; "G&" then
                        ' catches a shortened "G&" with no P.
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        ' Contains is case-sensitive, so the upper-case and mixed-case spellings
                        ' of the same words are listed as separate aliases.
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        ' "Straight" starts with "Str" and so must come first. Otherwise "Str"
                        ' would be cut out and "aight" left behind.
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        ' The dotted and spaced forms come before the bare "CB", so a longer
                        ' spelling is removed whole.
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        ' "Seam" is tried first. A code containing "Seamless" therefore loses only
                        ' "Seam" and keeps "less" in the leftover text.
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        ' "Weld" is tried first, so "Welded" in a code loses only "Weld" and
                        ' leaves "ed"; "Wl" exists only in this Ss list.
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                            options.Add("Wl")
                        ' "Grd" and "Ground" do not contain each other, so their order matters
                        ' only when both appear.
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        ' The ID uses a point where the legacy text uses a slash, which is why the
                        ' ID itself is not among the aliases.
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        ' Sl and Sm use the same three spellings. Both IDs are two characters
                        ' long, so len(ID) ordering does not settle which runs first, and
                        ' whichever runs first takes the text.
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        ' An ID with no entry here, for example "Hex", is found only where the
                        ' code contains that exact text.
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    ' The first alias contained in mts wins, and only that alias is removed, so
                    ' list order decides what text is left. For example, "CondA." comes before
                    ' "CondA", so the trailing dot goes too.
                    For Each op In options
                        ' Contains is an ordinal, case-sensitive test, so "cond a" matches none of
                        ' the CA aliases.
                        If mts.Contains(op) Then
                            ' Only OptionID is set on the new StandartMaterialOptions row.
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    ' The size patterns sit inside the option loop. They run once per option row
                    ' and find nothing after the first pass has removed their text. A type with no
                    ' option rows never gets Tolerance or DimB.
                    sMatch = sizeRe1.Match(mts)
                    ' Regex.Match never returns Nothing; a failed match has an empty Value, so the
                    ' length test is what detects a hit. A hit is always seven characters: the
                    ' lead character, one digit, a point and four digits.
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        ' Drops the lead character, so "/0.0050" gives Tolerance 0.0050. Values
                        ' with two or more digits before the point never match and stay in the
                        ' leftover text.
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    ' A "±" value also goes to Tolerance. It is written after the "/" value, so it
                    ' is the one kept when both appear.
                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    ' An "x" value goes to DimB: "x0.5000" gives 0.5.
                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next

            Catch ex As Exception

            End Try

            ' Leftover text is printed beside the original code, and a bare "0" counts as nothing
            ' left. Debug.WriteLine only writes in builds with DEBUG defined.
            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                ' The leftover text is printed before the original code, so lines for codes that
                ' share a leftover start alike.
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same parsing as GradeSsMaterial for codes starting "Al". The alias list adds EXT and CF and
    ''' has no "Wl" under W.
    ''' </summary>
    Private Sub GradeAlMaterial()
        ' The Al run follows the Ss steps with its own alias table.
        Dim sql As String
        ' "Al" selects the rows, fills TypeID and filters the option and subtype tables.
        Dim materialType As String = "Al"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' The manager is created for this run only and is not shared with the other Grade
        ' routines.
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' The setup load runs once before any legacy row is read.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        ' Declared once and reassigned for each option row.
        Dim options As List(Of String)

        ' The three patterns are compiled once per run and reused for every row.
        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        ' Rows come in the order the Materials query returns them, with no ORDER BY.
        For Each row As DataRow In dtMaterials.Rows
            ' ToString turns a DBNull MaterialCode into an empty string, and Remove then throws
            ' inside the Try for that row.
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' AddNew(True) starts a fresh StandartMaterialMaster record for each legacy row
                ' before any field is set.
                mDM.AddNew(True)
                ' MaterialID keeps the full code, prefix included.
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                ' Remove(0, 2) cannot fail on length here, because LIKE 'Al%' already requires at
                ' least two characters.
                mts = mts.Remove(0, 2)


                ' For "Al0.5000 Bar", removing the prefix leaves "0.5000 Bar", so sizeA is
                ' "0.5000", DimA becomes 0.5 and " Bar" is left.
                Dim sizeA = mts.Substring(0, 6)
                ' Double.TryParse accepts leading and trailing spaces and a sign, so " 1.250"
                ' parses while "1.25xx" does not.
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If


                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    ' An assortment ID found here is removed before the subtype search, so a
                    ' subtype name containing that text can no longer match.
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                ' The subtype search runs on the text left after DimA and the assortment have been
                ' removed.
                For Each row0 As DataRow In SMST_.Rows
                    ' Within each row the Name test comes first, so a name that contains its own
                    ' number, such as "Type 12" with number "12", is removed whole.
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                ' Options are searched after the assortment and subtype have been removed, so text
                ' already taken there cannot be read as an option.
                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        ' "Ext" and "EXT" are separate entries because Contains is case-sensitive;
                        ' a lower-case "ext" matches neither.
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        ' The three entries cover three casings. "cF" is not listed and would stay
                        ' in the leftover text.
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' Only the first alias found is removed. If a code holds two spellings of
                        ' the same option, the second stays in mts and shows up as leftover.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            ' Replace removes every occurrence of the matched text, so a repeated
                            ' "/0.0050" disappears entirely.
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    ' This search runs on the text left after the '/' removal.
                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    ' Match returns only the first 'x' value. With two option rows and
                    ' "x0.5000x0.2500", the first pass sets DimB to 0.5 and the second overwrites
                    ' it with 0.25.
                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next

            Catch ex As Exception

            End Try

            ' Trim is used only for the test; the printed text keeps its spaces.
            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same parsing and alias list as GradeAlMaterial for codes starting "Br". Unlike the Ss and Al
    ''' routines, it saves each record.
    ''' </summary>
    Private Sub GradeBrMaterial()
        Dim sql As String
        ' "Br" selects the rows and filters the option and subtype tables.
        Dim materialType As String = "Br"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' The same Init arguments as the other Grade routines, so all of them build records in one
        ' table layout.
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' The setup load runs once before the loop.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        ' Each pass builds one record and, if no step throws, saves it.
        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' If a later step throws, the record started here is not saved by this row, and
                ' the next AddNew starts another.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                ' For "Br1.0000x0.2500", sizeA is "1.0000" and DimA 1, which leaves "x0.2500" for
                ' DimB once the option loop runs.
                Dim sizeA = mts.Substring(0, 6)
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    ' IDs come from the sorted DataView, so they are visited in ascending ID order
                    ' whatever their order in the table.
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                ' SMST_ was loaded once with the "Br" filter, so subtype rows of other material
                ' types are never considered.
                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    ' Br uses the same alias table as Al, including EXT and CF.
                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' A match adds one option row and ends the alias search for this option
                        ' only; the other option rows are still tried.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    ' The tolerance and size patterns run even when the option search found
                    ' nothing for this row.
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Save is reached only when every step of the row succeeded. An exception anywhere
                ' above skips the save for that row.
                mDM.Save()
            Catch ex As Exception

            End Try

            ' A row whose parsing threw is still checked here, so its remaining text is printed
            ' too.
            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same as GradeBrMaterial for codes starting "Pl", with the colour aliases Black, Natural,
    ''' White and Clear added.
    ''' </summary>
    Private Sub GradePlMaterial()
        Dim sql As String
        ' "Pl" fills TypeID and filters the lookups for this run.
        Dim materialType As String = "Pl"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' AddNew comes first in the Try, so a failure there skips the whole row.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                ' A code such as "Pl0.2500Black" gives DimA 0.25, and "Black" is left for the
                ' colour option.
                Dim sizeA = mts.Substring(0, 6)
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        ' Because these IDs have an explicit alias, the short ID text such as "Wh"
                        ' is never searched for; only the full word is.
                        Case "Bl"
                            options.Add("Black")
                        ' N is one character, so it sorts after all longer IDs under order by
                        ' len(ID) desc, and by the time it runs the longer aliases have already
                        ' been removed.
                        Case "N"
                            options.Add("Natural")
                        Case "Wh"
                            options.Add("White")
                        Case "Cl"
                            options.Add("Clear")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' A colour word is removed on its first match, so "Black" cannot later be
                        ' read as part of a subtype or size.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Saves only rows that parsed without an exception.
                mDM.Save()
            Catch ex As Exception

            End Try

            ' Rows that parsed completely print nothing, so the output lists only codes with
            ' unread text.
            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same steps and aliases as GradePlMaterial for codes starting "Dr".
    ''' </summary>
    Private Sub GradeDrMaterial()
        Dim sql As String
        ' "Dr" filters the source codes, the option IDs and the subtypes.
        Dim materialType As String = "Dr"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' The setup call comes before the first AddNew, as in every Grade routine.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' The new record gets its MaterialID and TypeID before any part of the code is
                ' parsed.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                Dim sizeA = mts.Substring(0, 6)
                ' The parsed Double is stored through the Decimal variable, so DimA is written as
                ' a Decimal.
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    ' The assortment is matched anywhere in the remaining text, not only at its
                    ' start.
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                ' Every option row is visited for each code, so a code can collect several
                ' options.
                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case "Bl"
                            options.Add("Black")
                        Case "N"
                            options.Add("Natural")
                        Case "Wh"
                            options.Add("White")
                        Case "Cl"
                            options.Add("Clear")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' Options already removed by an earlier row cannot match again, because
                        ' their text is gone from mts.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Save runs once per legacy row, after all options and sizes for that row are set.
                mDM.Save()
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same steps and aliases as GradePlMaterial for codes starting "Ni".
    ''' </summary>
    Private Sub GradeNiMaterial()
        Dim sql As String
        ' "Ni" filters the source codes and the lookups for this run.
        Dim materialType As String = "Ni"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' This setup load happens once, not once per row.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' Each Ni code gets its own new record.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                ' For "Ni0.2500Ground", DimA is 0.25, and "Ground" is later claimed by the Gr
                ' option.
                Dim sizeA = mts.Substring(0, 6)
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                ' Option IDs come longest first, so "Rc26.32" is tried before "EXT" and the
                ' two-letter IDs.
                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case "Bl"
                            options.Add("Black")
                        Case "N"
                            options.Add("Natural")
                        Case "Wh"
                            options.Add("White")
                        Case "Cl"
                            options.Add("Clear")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    ' A '/' value can only be found after the six DimA characters have been
                    ' removed, if that parse succeeded.
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Saves the record built for this Ni code.
                mDM.Save()
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same steps and aliases as GradePlMaterial for codes starting "Bz".
    ''' </summary>
    Private Sub GradeBzMaterial()
        Dim sql As String
        ' "Bz" filters the source codes and the lookups for this run.
        Dim materialType As String = "Bz"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' The setup load runs once before the loop.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' A new record is started for each Bz code.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                ' When these six characters do not form a number, DimA is left unset and the text
                ' stays for the later matches.
                Dim sizeA = mts.Substring(0, 6)
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case "Bl"
                            options.Add("Black")
                        Case "N"
                            options.Add("Natural")
                        Case "Wh"
                            options.Add("White")
                        Case "Cl"
                            options.Add("Clear")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' Alias tests run on the text left after DimA, assortment and subtype
                        ' removal.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Saves the record built for this Bz code.
                mDM.Save()
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same steps and aliases as GradePlMaterial for codes starting "Cu".
    ''' </summary>
    Private Sub GradeCuMaterial()
        Dim sql As String
        ' "Cu" filters the source codes and the lookups for this run.
        Dim materialType As String = "Cu"
        sql = $"select * from Materials where  MaterialCode like '{materialType}%'"

        Dim currentNumericDimention As Decimal

        'Material Types
        Dim sdtMat_Options As DataTable = GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialTypeOptions where TypeID=@PARAM0 order by len(ID) desc", False, materialType)

        'MSM
        Dim mDM As New TelvaRaDSManager(GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        mDM.Init("BOM", "StandartMaterialMaster", New CustCommon.CommonCalcs())
        ' The setup load runs once before the loop.
        mDM.LoadRecord(0, True)

        'Legacy Materials
        Dim dtMaterials As DataTable = GlobalMSSqlHelper.LoadDataTable(sql, False)

        'StandartMaterialAssortment
        Dim SMA As New DataView(GlobalMSSqlHelper.LoadDataTable("select * from StandartMaterialAssortment", False), "", "ID", DataViewRowState.CurrentRows)

        'StandartMaterialSubType
        Dim SMST_ As DataTable = GlobalMSSqlHelper.LoadDataTable("Select *  From StandartMaterialSubType where MaterialTypeID=@PARAM0  order by len(SubTypeNo) desc", False, materialType)

        Dim options As List(Of String)

        Dim sizeRe1 As New Regex("\/\d\.\d\d\d\d")
        Dim sizeRe2 As New Regex("±\d\.\d\d\d\d")
        Dim sizeRe3 As New Regex("x\d\.\d\d\d\d")


        For Each row As DataRow In dtMaterials.Rows
            Dim mts As String = row("MaterialCode").ToString

            Try
                ' A new record is started for each Cu code.
                mDM.AddNew(True)
                mDM.DS.SafeSet(mts, "StandartMaterialMaster", "MaterialID", 0)
                mDM.DS.SafeSet(materialType, "StandartMaterialMaster", "TypeID", 0)


                mts = mts.Remove(0, 2)


                ' Codes of seven characters or fewer throw here, and the row goes to the empty
                ' Catch.
                Dim sizeA = mts.Substring(0, 6)
                If Double.TryParse(sizeA, currentNumericDimention) Then
                    mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimA", 0)
                    mts = mts.Remove(0, 6)
                End If

                Dim itm As DataRow

                'Get Assortment
                For Each row0 As DataRowView In SMA
                    If mts.Contains(row0("ID")) Then
                        mts = mts.Replace(row0("ID"), "")
                        mDM.DS.SafeSet(row0("ID"), "StandartMaterialMaster", "AssortmentID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In SMST_.Rows
                    If mts.Contains(row0("Name").ToString()) Then
                        mts = mts.Replace(row0("Name").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                    If mts.Contains(row0("SubTypeNo").ToString()) Then
                        mts = mts.Replace(row0("SubTypeNo").ToString(), "")
                        mDM.DS.SafeSet(row0("SubTypeNo"), "StandartMaterialMaster", "SubTypeNo", 0)
                        mDM.DS.SafeSet(row0("SubTypeID"), "StandartMaterialMaster", "SubTypeID", 0)
                        Exit For
                    End If
                Next

                For Each row0 As DataRow In sdtMat_Options.Rows

                    options = New List(Of String)

                    Select Case row0("ID").ToString
                        Case "GP"
                            options.Add("G&P")
                            options.Add("GP")
                            options.Add("G&")
                        Case "AGP"
                            options.Add("AccuracyG&P")
                            options.Add("GPACCURACY")
                            options.Add("GPAccuracy")
                            options.Add("GdAcc.")
                            options.Add("G&P Accuracy")
                            options.Add("GP Accuracy")
                        Case "Str"
                            options.Add("Straight")
                            options.Add("Str")
                        Case "CB"
                            options.Add("CondB")
                            options.Add("Cond.B")
                            options.Add("Cond. B")
                            options.Add("CB")
                        Case "CA"
                            options.Add("CondA.")
                            options.Add("Cond A")
                            options.Add("CondA")
                            options.Add("Con.A")
                            options.Add("Cond. A")
                            options.Add("CA")
                        Case "Sm"
                            options.Add("Seam")
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("SMSL")
                        Case "W"
                            options.Add("Weld")
                            options.Add("Wled")
                            options.Add("Welde")
                            options.Add("Welded")
                            options.Add("WLD")
                        Case "Gr"
                            options.Add("Grd")
                            options.Add("Ground")
                        Case "Rc26.32"
                            options.Add("Rc 26/32")
                            options.Add("Rc26/32")
                            options.Add("Rc.26/32")
                            options.Add("Rc. 26/32")
                        Case "Sl"
                            options.Add("Seamless")
                            options.Add("Smls")
                            options.Add("Seam")
                        Case "EXT"
                            options.Add("Ext")
                            options.Add("EXT")
                        Case "CF"
                            options.Add("cf")
                            options.Add("CF")
                            options.Add("Cf")
                        Case "Bl"
                            options.Add("Black")
                        Case "N"
                            options.Add("Natural")
                        Case "Wh"
                            options.Add("White")
                        Case "Cl"
                            options.Add("Clear")
                        Case Else
                            options.Add(row0("ID").ToString)
                    End Select

                    For Each op In options
                        ' The same case-sensitive test as the other routines, so the aliases must
                        ' match the exact casing in the code.
                        If mts.Contains(op) Then
                            itm = mDM.DS.Tables("StandartMaterialOptions").NewRow
                            itm("OptionID") = row0("ID").ToString
                            mDM.DS.Tables("StandartMaterialOptions").Rows.Add(itm)

                            mts = mts.Replace(op, "")
                            Exit For
                        End If
                    Next

                    Dim sMatch As System.Text.RegularExpressions.Match

                    sMatch = sizeRe1.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe2.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "Tolerance", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                    sMatch = sizeRe3.Match(mts)
                    If sMatch IsNot Nothing AndAlso sMatch.Value.Length > 4 Then
                        If Decimal.TryParse(sMatch.Value.Substring(1, sMatch.Value.Length - 1), currentNumericDimention) Then
                            mDM.DS.SafeSet(currentNumericDimention, "StandartMaterialMaster", "DimB", 0)
                            mts = mts.Replace(sMatch.Value, "")
                        End If
                    End If

                Next
                ' Saves the record built for this Cu code.
                mDM.Save()
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(mts.Trim()) AndAlso mts.Trim() <> "0" Then
                Debug.WriteLine($"{mts}                   {row("MaterialCode")}")

            End If

        Next

    End Sub

    Private Sub AddTolerance()
    End Sub

    ''' <summary>
    ''' Creates a lot for a material and books its opening quantity as a "Balance" operation.
    ''' Returns False, without inserting anything, when the UnitCode lookup comes back empty.
    ''' </summary>
    Private Function CreateLot(code As String, qty As Double, location As String) As Boolean
        ' The sql variable holds the lot insert and then the operation insert.
        Dim sql As String
        ' The counter is drawn before the unit check, on the helper's current connection and
        ' transaction.
        Dim lotid As Integer = GetTableCounter("LotMaster", GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' The lot number is "13/" plus the counter padded to five digits: lotid 42 gives
        ' "13/00042". Ids of 100000 or more print in full.
        Dim LotNo = $"13/{lotid:00000}"
        ' The code is @PARAM0 here, and the same key becomes the lot's EntityID and EntityCode.
        Dim unit As String = GlobalMSSqlHelper.ExecuteScalar("SELECT UnitCode FROM Materials WHERE MaterialCode=@PARAM0", code)
        If String.IsNullOrEmpty(unit) Then Return False
        ' The description is read in a separate query and stored as EntityDesc.
        Dim desc As String = GlobalMSSqlHelper.ExecuteScalar("SELECT Description FROM Materials WHERE MaterialCode=@PARAM0", code)

        ' LotMasterID takes the counter value, so the id is known before the insert and is reused
        ' as the operation's LotMasterID.
        sql = "INSERT INTO LotMaster(LotMasterID, LotNo, WarehouseMasterID, Location, UnitCode, Closed, EntityType, EntityID, EntityCode, EntityDesc, OTKStatus, Quality, OTKApprovedBy, OTKApprovedOn, CreatedBy) " &
        " VALUES(@PARAM0,@PARAM1,@PARAM2,@PARAM3,@PARAM4,@PARAM5,@PARAM6,@PARAM7,@PARAM8,@PARAM9,@PARAM10,@PARAM11,@PARAM12,@PARAM13,@PARAM14)"
        ' Values bind by position to @PARAM0..@PARAM14, so this list must follow the column list
        ' above in the same order.
        GlobalMSSqlHelper.ExecuteNonQuery(sql, lotid, LotNo, 2, location, unit, False, "Matl", code, code, desc, "DONOTAPPR", DBNull.Value, DBNull.Value, Date.Now, 5)

        ' The operation refers to the lot through the lotid just inserted, so the lot insert has
        ' to run first.
        sql = "INSERT INTO WarehouseOperations(WarehouseOperationID, LotMasterID, Qty, SignQty, Status, StatusChangedBy, StatusChangedDate, Date, OperationCode) VALUES(@PARAM0,@PARAM1,@PARAM2,@PARAM3,@PARAM4,@PARAM5,@PARAM6,@PARAM7,@PARAM8)"
        ' A second counter, for WarehouseOperations, is drawn after the lot insert on the same
        ' connection and transaction.
        Dim woID As Integer = GetTableCounter("WarehouseOperations", GlobalMSSqlHelper.Connection, GlobalMSSqlHelper.Transaction)
        ' Qty and SignQty both get qty. The operation is dated today at midnight, while the lot
        ' row is stamped with Date.Now.
        GlobalMSSqlHelper.ExecuteNonQuery(sql, woID, lotid, qty, qty, 1, 5, Date.Today, Date.Today, "Balance")

        ' True is returned only after both inserts ran without throwing. Nothing in this function
        ' catches errors, so an exception reaches the caller.
        Return True
    End Function

    ''' <summary>
    ''' Shipping uses type "I" on warehouse 8, the same warehouse as Outside Services.
    ''' </summary>
    Private Sub lblShipping_Clicked(sender As Object, e As EventArgs) Handles lblShipping.Clicked
        ' Same Try, cursor and Finally pattern as the other warehouse request links.
        Try

            Cursor = Cursors.WaitCursor
            Dim d As New TelvaRaDictionary()
            ' Type "I" is the only preset that differs from Outside Services, which shares
            ' warehouse 8.
            d.Add("I", "WarehouseRequestHeader.Type")
            ' The warehouse id goes in as the Integer 8.
            d.Add(8, "WarehouseRequestHeader.WarehouseMasterID")
            ' The field list names the two dictionary keys in the order they were added.
            frmView.OpenViewAsNew("WarehouseRequest", "Warehouse", "WarehouseRequestHeader.Type,WarehouseRequestHeader.WarehouseMasterID", d, FormWindowState.Maximized)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Return Material uses type "D" on warehouse 2, the same warehouse as Issue Material.
    ''' </summary>
    Private Sub ImageLink1_Clicked(sender As Object, e As EventArgs) Handles ImageLink1.Clicked
        ' Same pattern as Issue Material, with a different type letter.
        Try

            Cursor = Cursors.WaitCursor
            Dim d As New TelvaRaDictionary()
            ' Type "D" with warehouse 2. Issue Material uses "R" on the same warehouse.
            d.Add("D", "WarehouseRequestHeader.Type")
            d.Add(2, "WarehouseRequestHeader.WarehouseMasterID")
            ' Opens the new request maximised with both presets.
            frmView.OpenViewAsNew("WarehouseRequest", "Warehouse", "WarehouseRequestHeader.Type,WarehouseRequestHeader.WarehouseMasterID", d, FormWindowState.Maximized)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets partner ratings from a spreadsheet. Column "No" holds the PartnersID, and column
    ''' "change" gives the rating: Not Approved is 0, Approved is 1, Preferred is 2.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' One Try covers the whole import, so an error stops processing at the row where it
        ' happened.
        Try
            ' The workbook path is fixed in the code, so the file must be at that location on the
            ' machine running this.
            Dim xls As New MSExcelHelper("C:\Vendors.xlsx")
            ' Reads the sheet named vendors; the $ suffix names a whole worksheet as a table in an
            ' Excel query.
            Dim dt As DataTable = xls.LoadDataTable("SELECT * FROM [vendors$]", False)

            ' PartnersID is @PARAM0 and Rating @PARAM1, matching the argument order in each call
            ' below.
            Dim sql As String = "update Partners set Rating=@PARAM1 where PartnersID=@PARAM0"
            ' Starts at 0, because VB initialises Integer locals to zero.
            Dim ch As Integer
            For Each row As DataRow In dt.Rows
                ' Matching is exact and case-sensitive. Any other text leaves the partner
                ' untouched and is not counted.
                Select Case row("change").ToString
                    Case "Not Approved"
                        ' The "No" cell is passed as it is, so its type in the sheet decides how
                        ' it compares with PartnersID.
                        GlobalMSSqlHelper.ExecuteNonQuery(sql, row("No"), 0)
                        ' ch counts statements run, not rows changed, so a "No" that matches no
                        ' partner is still counted.
                        ch += 1
                    Case "Approved"
                        GlobalMSSqlHelper.ExecuteNonQuery(sql, row("No"), 1)
                        ch += 1
                    Case "Preferred"
                        GlobalMSSqlHelper.ExecuteNonQuery(sql, row("No"), 2)
                        ch += 1
                End Select
            Next

            ' Shows only the number, for example "37", with no label.
            MessageBox.Show(CStr(ch))
        Catch ex As Exception
            ' Updates that ran before an error stay in place, because each statement runs on its
            ' own.
            TelvaRaCommon.ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

End Class
