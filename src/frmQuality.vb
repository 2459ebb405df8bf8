' Looks up a manufacturing order from a lot number, shop order, operation or time card typed into
' the text boxes, and shows that order as a tree of operations, their move tickets with nested
' sub-lots, and their lots. Every lookup ends by assigning MfgOrderID, whose setter reloads the
' operations and rebuilds the tree. Double-clicking a node raises one of the Show..._Requested
' events with the id taken from the node's tag, so the caller decides what to open. Each text box
' keeps a dirty flag so leaving the box repeats no lookup already done. A timer keeps a red or
' black count of priority items on a label.
Imports RKbaseCommon
Imports RKbaseControlLib
Public Class frmQuality

    ''' <summary>
    ''' Signatures for the events below; operation ids are Long while the other ids are Integer.
    ''' </summary>
    Public Delegate Sub MfgOrder(mfgOrderID As Integer)
    Public Delegate Sub ShowMfgOrder(mfgOrederID As Integer)
    Public Delegate Sub ShowOperation(id As Long)
    Public Delegate Sub ShowMoveTicket(id As Integer)
    Public Delegate Sub ShowLot(id As Integer)
    Public Delegate Sub ShowTimeCard(id As Integer)

    ''' <summary>
    ''' Operations of the current order, cleared and refilled by LoadData and walked row by row by
    ''' BindData.
    ''' </summary>
    Private dtOperations As DataTable
    ''' <summary>
    ''' These four flags are set by their box's TextChanged and cleared whenever a lookup runs, so
    ''' Validated only looks up text changed since the last lookup, while Enter ignores the flag.
    ''' </summary>
    Private timeCard_Change As Boolean
    Private lotNo_Change As Boolean
    Private operation_Change As Boolean
    Private shopOrder_Change As Boolean
    Public Event MfgOrderChanged As MfgOrder
    Public Event ShowMfgOrder_Requested As ShowMfgOrder
    Public Event ShowOperation_Requested As ShowOperation
    Public Event ShowMoveTicket_Requested As ShowMoveTicket
    Public Event ShowLot_Requested As ShowLot
    Public Event ShowTimeCard_Requested As ShowTimeCard
    Private mMfgOrderID As Integer
    ''' <summary>
    ''' Set by MouseDown when a press follows the previous one within the system double-click time;
    ''' the next BeforeExpand or BeforeCollapse cancels itself and resets it, so a double-click that
    ''' opens an item does not also toggle the node.
    ''' </summary>
    Private preventExpand As Boolean = False
    ''' <summary>
    ''' Starts at construction time, so a first click soon after the form is created already counts
    ''' as the second half of a double-click.
    ''' </summary>
    Private lastMouseDown As Date = Date.Now

    Public Property MfgOrderID As Integer
        Get
            Return mMfgOrderID
        End Get
        Set(value As Integer)
            ' Assigning the current id again does nothing; a new id reloads the operations and
            ' rebuilds the whole tree, dropping any selection or collapsed state.
            If mMfgOrderID <> value Then
                mMfgOrderID = value
                LoadData()
                BindData()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The count is shown at once instead of waiting for the first timer tick.
    ''' </summary>
    Private Sub frmQuality_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call PriorityList()
        Timer1.Start()
    End Sub

    Private Sub LoadData()
        ' Clearing keeps the same table object, so the fill starts from no rows; before the first
        ' load the field is Nothing and is passed on as it is.
        If dtOperations IsNot Nothing Then dtOperations.Clear()
        Call DAL.FillOperations(dtOperations, MfgOrderID)
    End Sub

    ''' <summary>
    ''' Builds the tree from dtOperations: each operation gets an "O:id" node whose children are its
    ''' move tickets ("M:id", each holding its sub-lots) followed by its own lots ("L:id"). Image
    ''' indexes 0, 1 and 2 mark operation, move ticket and lot. For operation 7 with ticket 30
    ''' holding lot 41, and lot 55, the node "Operation: 7 - name" has children M:30 (with child
    ''' L:41) and then L:55.
    ''' </summary>
    Private Sub BindData()
        tvLots.Nodes.Clear()
        Dim nodeOperation As TreeNode
        Dim nodeLot As TreeNode
        For Each dr As DataRow In dtOperations.Rows
            nodeOperation = New TreeNode
            nodeOperation.ImageIndex = 0
            nodeOperation.SelectedImageIndex = 0
            nodeOperation.Text = String.Format("Operation: {0} - {1}", dr("ID"), dr("Name"))
            nodeOperation.Tag = String.Format("O:{0}", dr("ID"))
            ' Move tickets are added before the operation's own lots, so they come first under the
            ' node.
            LoadMoveTickets(nodeOperation, dr("ID"))
            tvLots.Nodes.Add(nodeOperation)
            Dim dt As DataTable = DAL.GetLots(dr("ID"))
            For Each dr2 As DataRow In dt.Rows
                nodeLot = New TreeNode
                nodeLot.ImageIndex = 2
                nodeLot.SelectedImageIndex = 2
                nodeLot.Text = String.Format("Lot No. {0}", dr2("ID"))
                nodeLot.Tag = String.Format("L:{0}", dr2("ID"))
                nodeOperation.Nodes.Add(nodeLot)
            Next
        Next

        ' The tree is fully expanded after each rebuild.
        tvLots.ExpandAll()
    End Sub

    ''' <summary>
    ''' One node per move ticket of the operation, each filled with its sub-lots before it is
    ''' attached to the parent.
    ''' </summary>
    Private Sub LoadMoveTickets(parent As TreeNode, operationID As Long)
        Dim dt As DataTable = DAL.GetOperationMoveTickets(operationID)
        Dim nodeMoveTicket As TreeNode
        For Each dr As DataRow In dt.Rows
            nodeMoveTicket = New TreeNode
            nodeMoveTicket.ImageIndex = 1
            nodeMoveTicket.SelectedImageIndex = 1
            nodeMoveTicket.Text = String.Format("Move Ticket No. {0}", dr("ID"))
            nodeMoveTicket.Tag = String.Format("M:{0}", dr("ID"))
            LoadSubLots(nodeMoveTicket, dr("ID"))
            parent.Nodes.Add(nodeMoveTicket)
        Next
    End Sub

    ''' <summary>
    ''' Sub-lot nodes get the same text, tag form and image as lots directly under an operation, so
    ''' double-clicking treats both alike.
    ''' </summary>
    Private Sub LoadSubLots(parent As TreeNode, id As Integer)
        Dim dt As DataTable = DAL.GetSubLots(id)
        Dim nodeLot As TreeNode
        For Each dr As DataRow In dt.Rows
            nodeLot = New TreeNode
            nodeLot.ImageIndex = 2
            nodeLot.SelectedImageIndex = 2
            nodeLot.Text = String.Format("Lot No. {0}", dr("ID"))
            nodeLot.Tag = String.Format("L:{0}", dr("ID"))
            parent.Nodes.Add(nodeLot)
        Next
    End Sub

    ''' <summary>
    ''' Callers pass exactly one nonzero id. An inspection record is looked up first; for a time
    ''' card with no record, the time card row is used instead. When a row is found, its MfgOrderID
    ''' becomes the current order and the event for the first nonzero argument, in the order lot,
    ''' shop order, operation, time card, is raised. When nothing is found, nothing happens and no
    ''' message is shown. Example: LoadLot(0, 0, 0, 88) with no record falls back to
    ''' GetTimeCard(88); a row with MfgOrderID 12 rebuilds the tree for 12 and raises
    ''' ShowTimeCard_Requested(88).
    ''' </summary>
    Private Sub LoadLot(fir As Integer, shopOrderID As Integer, operationID As Long, timeCardID As Integer)
        Dim dt As DataTable = DAL.GetInspectionRecord(fir, shopOrderID, operationID, timeCardID)
        'If not Lot try to find Time Card
        If dt.Rows.Count = 0 AndAlso timeCardID > 0 Then
            dt = DAL.GetTimeCard(timeCardID)
        End If
        If dt.Rows.Count > 0 Then
            ' Going through the property means the tree is only reloaded when the found order
            ' differs from the shown one.
            MfgOrderID = dt.Rows(0)("MfgOrderID")
            If fir > 0 Then
                RaiseEvent ShowLot_Requested(fir)
            ElseIf shopOrderID > 0 Then
                RaiseEvent ShowMfgOrder_Requested(shopOrderID)
            ElseIf operationID > 0 Then
                RaiseEvent ShowOperation_Requested(operationID)
            ElseIf timeCardID > 0 Then
                RaiseEvent ShowTimeCard_Requested(timeCardID)
            End If
        End If
    End Sub

    Private Sub SelectLot(fir As Integer)
        Dim nodeFound As TreeNode
        For Each node As TreeNode In tvLots.Nodes
            nodeFound = FindLot(node, String.Format("L:{0};", fir))
            If nodeFound Is Nothing Then nodeFound = FindLot(node, String.Format("M:{0};", fir))
            If nodeFound IsNot Nothing Then
                tvLots.SelectedNode = nodeFound
                tvLots.Select()
                Return
            End If
        Next
    End Sub

    Private Function FindLot(parent As TreeNode, tag As String) As TreeNode
        Dim nodeFound As TreeNode
        For Each nodeLot As TreeNode In parent.Nodes
            If nodeLot.Tag.ToString.Contains(tag) Then
                nodeFound = nodeLot
            Else
                nodeFound = FindLot(nodeLot, tag)
            End If
            If nodeFound IsNot Nothing Then
                Return nodeFound
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Enter always looks up the parsed number, even unchanged text, and clears the flag so the
    ''' Validated that follows when focus leaves does not repeat it; text that is not a whole number
    ''' is ignored without a message.
    ''' </summary>
    Private Sub txtTimeCard_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTimeCard.KeyDown
        Dim timeCardID As Integer
        Try
            If e.KeyCode = Keys.Enter Then
                If Integer.TryParse(txtTimeCard.Text, timeCardID) Then
                    Me.Cursor = Cursors.WaitCursor
                    timeCard_Change = False
                    LoadLot(0, 0, 0, timeCardID)
                End If
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtTimeCard_Validated(sender As Object, e As EventArgs) Handles txtTimeCard.Validated
        Dim timeCardID As Integer
        Try
            ' Runs only for text edited since the last lookup, so tabbing through the box after
            ' Enter does not query again.
            If Integer.TryParse(txtTimeCard.Text, timeCardID) AndAlso timeCard_Change Then
                Me.Cursor = Cursors.WaitCursor
                timeCard_Change = False
                LoadLot(0, 0, 0, timeCardID)
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtTimeCard_TextChanged(sender As Object, e As EventArgs) Handles txtTimeCard.TextChanged
        timeCard_Change = True
    End Sub

    ''' <summary>
    ''' Same pattern as the time card box, passing the number as the lot argument.
    ''' </summary>
    Private Sub txtLotNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLotNo.KeyDown
        Dim lotNo As Integer
        Try
            If e.KeyCode = Keys.Enter Then
                If Integer.TryParse(txtLotNo.Text, lotNo) Then
                    Me.Cursor = Cursors.WaitCursor
                    lotNo_Change = False
                    LoadLot(lotNo, 0, 0, 0)
                End If
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtLotNo_Validated(sender As Object, e As EventArgs) Handles txtLotNo.Validated
        Dim lotNo As Integer
        Try
            If Integer.TryParse(txtLotNo.Text, lotNo) AndAlso lotNo_Change Then
                Me.Cursor = Cursors.WaitCursor
                lotNo_Change = False
                LoadLot(lotNo, 0, 0, 0)
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtLotNo_TextChanged(sender As Object, e As EventArgs) Handles txtLotNo.TextChanged
        lotNo_Change = True
    End Sub

    ''' <summary>
    ''' Operation ids are parsed as Long to match the Long parameter of LoadLot and the operation
    ''' event.
    ''' </summary>
    Private Sub txtOperation_Validated(sender As Object, e As EventArgs) Handles txtOperation.Validated
        Dim operationID As Long
        Try

            If Long.TryParse(txtOperation.Text, operationID) AndAlso operation_Change Then
                Me.Cursor = Cursors.WaitCursor
                operation_Change = False
                LoadLot(0, 0, operationID, 0)
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtOperation_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOperation.KeyDown
        Dim operationID As Long
        Try

            If e.KeyCode = Keys.Enter Then
                If Long.TryParse(txtOperation.Text, operationID) Then
                    Me.Cursor = Cursors.WaitCursor
                    operation_Change = False
                    LoadLot(0, 0, operationID, 0)
                End If
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtOperation_TextChanged(sender As Object, e As EventArgs) Handles txtOperation.TextChanged
        operation_Change = True
    End Sub

    ''' <summary>
    ''' On leaving the box, the number goes through LoadLot as a shop order, so an inspection record
    ''' must exist and ShowMfgOrder_Requested is raised.
    ''' </summary>
    Private Sub txtShopOrder_Validated(sender As Object, e As EventArgs) Handles txtShopOrder.Validated
        Dim orderID As Integer
        Try
            If Integer.TryParse(txtShopOrder.Text, orderID) AndAlso shopOrder_Change Then
                Me.Cursor = Cursors.WaitCursor
                shopOrder_Change = False
                LoadLot(0, orderID, 0, 0)
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtShopOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles txtShopOrder.KeyDown
        Dim orderID As Integer
        Try
            If e.KeyCode = Keys.Enter Then
                If Integer.TryParse(txtShopOrder.Text, orderID) Then
                    Me.Cursor = Cursors.WaitCursor
                    shopOrder_Change = False
                    ' Enter, unlike Validated, sets the order directly: the tree loads without any
                    ' inspection lookup and no event is raised.
                    MfgOrderID = orderID
                End If
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtShopOrder_TextChanged(sender As Object, e As EventArgs) Handles txtShopOrder.TextChanged
        shopOrder_Change = True
    End Sub

    ''' <summary>
    ''' The tag has the form "key:id"; the key picks the event and the id string is converted to the
    ''' event's parameter type. Double-clicking the node tagged "L:55" raises ShowLot_Requested(55).
    ''' A conversion failure is caught and shown.
    ''' </summary>
    Private Sub tvLots_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvLots.NodeMouseDoubleClick
        Try
            Dim key As String = e.Node.Tag.ToString.Split(":")(0)
            Dim id As String = e.Node.Tag.ToString.Split(":")(1)
            Select Case key
                Case "O"
                    RaiseEvent ShowOperation_Requested(id)
                Case "M"
                    RaiseEvent ShowMoveTicket_Requested(id)
                Case "L"
                    RaiseEvent ShowLot_Requested(id)
                Case "T"
                    RaiseEvent ShowTimeCard_Requested(id)
            End Select
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try

    End Sub

    Private Sub tvLots_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles tvLots.BeforeExpand
        Try
            ' Only the one expand that belongs to a double-click is cancelled; the reset lets the
            ' next single click expand normally.
            e.Cancel = preventExpand
            preventExpand = False
        Catch ex As Exception
            Dim msg As String = ex.Message
        End Try
    End Sub

    Private Sub tvLots_MouseDown(sender As Object, e As MouseEventArgs) Handles tvLots.MouseDown
        Try
            ' TotalMilliseconds is a Double, rounded into an Integer here. With a 500 ms
            ' double-click time, presses 300 ms apart set preventExpand to True and presses 800 ms
            ' apart set it to False.
            Dim differenceInMilliseconds As Integer = _
 Date.Now.Subtract(lastMouseDown).TotalMilliseconds
            preventExpand = differenceInMilliseconds < SystemInformation.DoubleClickTime
            lastMouseDown = Date.Now
        Catch ex As Exception
            Dim msg As String = ex.Message
        End Try
    End Sub

    Private Sub tvLots_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles tvLots.BeforeCollapse
        Try
            ' Same rule as BeforeExpand, so a double-click neither opens nor closes the node.
            e.Cancel = preventExpand
            preventExpand = False
        Catch ex As Exception
            Dim msg As String = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Each sheet row needs id, name, category, serial, custodian and department columns. An
    ''' instrument is created only when its ID is not yet in MeasurementInstruments, with a
    ''' calibration interval of 12 and precision of 5. An item row is inserted for every sheet row,
    ''' so running the import twice inserts the items again. Any error stops the loop, is shown and
    ''' keeps the rows already written.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try


            Dim myParser As New MSExcelHelper("C:\Users\jdoe\Documents\gages.xls")

            ' Each row of the sheet named "list" becomes one row of the table.
            Dim dt As DataTable = myParser.LoadDataTable("select * from [list$]", False)
            Dim sqlQuery As String
            For Each dr As DataRow In dt.Rows
                ' The trimmed sheet id is the only query parameter; @PARAMn placeholders are
                ' filled from the arguments in order, so the category column lands in FolderID.
                If CommonRes.GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar("SELECT Count(*) FROM MeasurementInstruments Where ID=@PARAM0", dr("id").ToString.Trim)) = 0 Then
                    sqlQuery = "insert into MeasurementInstruments(ID, Name, FolderID, CalibrationInterval, Precision) " _
                    & vbCrLf & "VALUES(@PARAM0, @PARAM1, @PARAM2, 12, 5)"
                    MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sqlQuery, dr("id").ToString.Trim, dr("name").ToString.Trim,
                                                CommonRes.GetInt(dr("category")))
                End If

                sqlQuery = "insert into MeasurementInstrItems(SerialNumber, MeasurementInstrID, EmployeeNo, DepartmentID) " _
                & vbCrLf & "VALUES(@PARAM0, @PARAM1, @PARAM2, @PARAM3)"
                ' The trimmed serial number and the instrument id are stored as given, the
                ' custodian becomes EmployeeNo and the department becomes DepartmentID, both
                ' through CommonRes.GetInt.
                MSSqlHelper.GlobalMSSqlHelper.ExecuteNonQuery(sqlQuery, dr("serial").ToString.Trim, dr("id").ToString.Trim,
                                                CommonRes.GetInt(dr("custodian")), CommonRes.GetInt(dr("department")))


            Next
        Catch ex As Exception
            Dim msg As String = ex.Message
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the report with an empty parameter set; a failure is shown and the cursor restored.
    ''' </summary>
    Private Sub lblPriority_Clicked(sender As Object, e As EventArgs) Handles lblPriority.Clicked
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim reportParameters As New CommonRes.RKbaseDictionary
            ' The report runs on the shared connection of the global SQL helper.
            Dim rpt As frmRep = RKbaseUIHelper.CreateReport("QCPriorityList.rpt", Nothing, "", MSSqlHelper.GlobalMSSqlHelper.Connection, 0, "", reportParameters, False)
            rpt.Execute()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each tick recounts, so the label follows the database while the form is open.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Call PriorityList()
    End Sub

    ''' <summary>
    ''' Counts rows of vOperDetlInQC whose lot is linked to an order with Priority above 2. With a
    ''' count of 3 the label reads "Priority List (3)" in red; with 0 it reads "Priority List (0)"
    ''' in black. Errors are swallowed, so a failed query leaves the label as it was and shows no
    ''' message on each tick.
    ''' </summary>
    Private Sub PriorityList()
        Try

            Dim sqlQuery As String = " select count(*) from vOperDetlInQC o " &
            "join MfgOrder2MfgLot m2l ON m2l.MfgLotID=o.MfgLotID " &
            "join MfgOrder m ON m.MfgOrderID=m2l.MfgOrderID where m.Priority>2"
            Dim priorityCount As Integer = CommonRes.GetInt(MSSqlHelper.GlobalMSSqlHelper.ExecuteScalar(sqlQuery, False))
            If priorityCount > 0 Then
                lblPriority.LabelForeColor = Color.Red
            Else
                lblPriority.LabelForeColor = Color.Black
            End If
            lblPriority.Text = String.Format("Priority List ({0})", priorityCount)
        Catch ex As Exception
            Dim msg As String = ex.Message
        End Try
    End Sub
End Class
