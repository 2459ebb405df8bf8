''' <summary>
''' Shows one manufacturing order as a tree of operations, each holding its move tickets (with their
''' sub-lots) and then its lots, built from tables returned by DAL calls. Setting MfgOrderID is the
''' single path that reloads the operations and rebuilds the tree, and it does nothing when the
''' value is unchanged. The lot-number and time-card boxes look up a record through LoadLot, which
''' may switch the order and raise MfgOrderChanged; a lot-number search then selects the matching
''' node with SelectLot and FindLot. The shop-order box instead sets the order directly and loads
''' the embedded view without raising the event.
''' </summary>
Public Class ctlLotStructure
    Private dtOperations As DataTable

    Public Delegate Sub MfgOrder(mfgOrderID As Integer)
    Public Event MfgOrderChanged As MfgOrder
    Private mMfgOrderID As Integer


    Public Sub New()
        DoubleBuffered = True

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Property MfgOrderID As Integer
        Get
            Return mMfgOrderID
        End Get
        Set(value As Integer)
            ' Setting the same ID again returns here, so the tree is not rebuilt and stays as it
            ' is; LoadData and BindData run only on a real change.
            If mMfgOrderID = value Then Return
            mMfgOrderID = value
            LoadData()
            BindData()
        End Set
    End Property

    Private Sub LoadData()
        ' Rows are cleared before refilling so that operations from the previous order are not
        ' kept alongside the new ones.
        If dtOperations IsNot Nothing Then dtOperations.Clear()
        DAL.FillOperations(dtOperations, MfgOrderID)
    End Sub

    Private Sub BindData()
        tvLots.Nodes.Clear()

        Dim nodeOperation As TreeNode
        Dim nodeLot As TreeNode
        Dim dt As DataTable

        ' Each operation gets its move tickets first, then its lots, as children. Tags are like
        ' "O:7", "M:40;", sub-lot "L:5;T:12;" and operation lot "L:5;".
        For Each row As DataRow In dtOperations.Rows
            nodeOperation = New TreeNode()
            nodeOperation.ImageIndex = 0
            nodeOperation.SelectedImageIndex = 0
            nodeOperation.Text = String.Format("Operation: {0} - {1}", row("ID"), row("Name"))
            nodeOperation.Tag = String.Format("O:{0}", row("ID"))
            ' Move tickets are attached before the lot loop below runs, so within each operation
            ' they come ahead of the lots in the tree.
            LoadMoveTickets(nodeOperation, CLng(row("ID")))
            tvLots.Nodes.Add(nodeOperation)

            dt = DAL.GetLots(row("ID"))

            For Each lotRow As DataRow In dt.Rows
                nodeLot = New TreeNode()
                nodeLot.ImageIndex = 2
                nodeLot.SelectedImageIndex = 2
                nodeLot.Text = String.Format("Lot No. {0}", lotRow("ID"))
                nodeLot.Tag = String.Format("L:{0};", lotRow("ID"))
                nodeOperation.Nodes.Add(nodeLot)
            Next

        Next

        ' Expanding everything shows every lot, and it also shows any node that SelectLot later
        ' selects.
        tvLots.ExpandAll()

    End Sub

    Private Sub LoadMoveTickets(parent As TreeNode, operationID As Long)
        Dim dt As DataTable = DAL.GetOperationMoveTickets(operationID)

        Dim nodeMoveTicket As TreeNode

        For Each row As DataRow In dt.Rows
            nodeMoveTicket = New TreeNode()
            nodeMoveTicket.ImageIndex = 1
            nodeMoveTicket.SelectedImageIndex = 1
            nodeMoveTicket.Text = String.Format("Move Ticket No. {0}", row("ID"))
            nodeMoveTicket.Tag = String.Format("M:{0};", row("ID"))

            ' Sub-lots hang under their move ticket, so each ticket node gets its children before
            ' it is added to the operation.
            LoadSubLots(nodeMoveTicket, row("ID"))

            parent.Nodes.Add(nodeMoveTicket)
        Next
    End Sub

    Private Sub LoadSubLots(parent As TreeNode, id As Int32)
        Dim dt As DataTable = DAL.GetSubLots(id)

        Dim nodeLot As TreeNode

        For Each row As DataRow In dt.Rows

            nodeLot = New TreeNode()
            nodeLot.ImageIndex = 2
            nodeLot.SelectedImageIndex = 2
            nodeLot.Text = String.Format("Lot No. {0}", row("ID"))
            nodeLot.Tag = String.Format("L:{0};T:{1};", row("ID"), row("TimeCardID"))
            parent.Nodes.Add(nodeLot)

        Next
    End Sub

    ''' <summary>
    ''' Zero is passed for whichever search criteria the caller does not use. Only a single matching
    ''' row counts; zero or several rows leave the order and the tree untouched.
    ''' </summary>
    Private Sub LoadLot(fir As Int32, mfgOrderID As Integer, operationID As Long, timeCardID As Int32)
        Dim dt As DataTable = DAL.GetInspectionRecord(fir, mfgOrderID, operationID, timeCardID)

        If dt.Rows.Count = 1 Then
            ' This goes through the property, so the tree is rebuilt only when the order really
            ' differs. The event below is raised even when it does not.
            Me.MfgOrderID = dt.Rows(0)("MfgOrderID")
            RaiseEvent MfgOrderChanged(Me.MfgOrderID)
        End If

    End Sub

    ''' <summary>
    ''' The same number is tried first as a lot tag and then as a move-ticket tag, under each
    ''' operation in turn. For 40, a tree with no lot 40 would select the node tagged "M:40;".
    ''' </summary>
    Private Sub SelectLot(fir As Int32)
        Dim foundNode As TreeNode = Nothing

        For Each node As TreeNode In tvLots.Nodes
            ' The trailing semicolon stops "L:5" from also matching "L:51;T:3;". Sub-lot tags like
            ' "L:5;T:12;" and lot nodes tagged "L:5;" directly under an operation both match.
            foundNode = FindLot(node, String.Format("L:{0};", fir))

            If foundNode Is Nothing Then
                foundNode = FindLot(node, String.Format("M:{0};", fir))
            End If

            If foundNode IsNot Nothing Then
                ' Focusing the tree after selecting makes the chosen node show as the active
                ' selection.
                tvLots.SelectedNode = foundNode
                tvLots.Select()
                Return
            End If
        Next

    End Sub

    ''' <summary>
    ''' Searches depth-first using a substring match on each tag, returning the first hit and
    ''' skipping the parent's own tag. Move tickets come before lots, so for "L:5;" a sub-lot
    ''' "L:5;T:12;" under a ticket is found before an operation lot tagged "L:5;".
    ''' </summary>
    Private Function FindLot(parent As TreeNode, tag As String) As TreeNode

        For Each child As TreeNode In parent.Nodes
            Dim foundNode As TreeNode = Nothing

            If child.Tag.ToString.Contains(tag) Then
                foundNode = child
            Else
                foundNode = FindLot(child, tag)
            End If

            If foundNode IsNot Nothing Then Return foundNode
        Next

        Return Nothing
    End Function

    Private Sub txtLotNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLotNo.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim searchLotNo As Int32
                If Int32.TryParse(txtLotNo.Text, searchLotNo) Then
                    ' LoadLot runs first, so when the order changes the tree is rebuilt before
                    ' SelectLot searches it.
                    LoadLot(searchLotNo, 0, 0, 0)
                    SelectLot(searchLotNo)
                End If
            End If
        Catch ex As Exception
            TelvaRaCommon.ErrHandler.ShowErr(ex, "")
        End Try


    End Sub
    Private Sub txtTimeCard_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTimeCard.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim searchTimeCard As Int32
                ' A time-card search only loads the order. Unlike the lot search, it does not
                ' select any node.
                If Int32.TryParse(txtTimeCard.Text, searchTimeCard) Then LoadLot(0, 0, 0, searchTimeCard)
            End If
        Catch ex As Exception
            TelvaRaCommon.ErrHandler.ShowErr(ex, "")
        End Try

    End Sub
    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpen.Click
        Try

        Catch ex As Exception

        End Try


    End Sub

    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtShopOrder_Validated(sender As Object, e As EventArgs) Handles txtShopOrder.Validated
        Try
            Dim searchID As Int32
            If Int32.TryParse(txtShopOrder.Text, searchID) Then
                ' Both Validated and the Enter key load the order, and each one first checks that
                ' it exists.
                If DAL.MfgOrderExists(searchID) Then LoadShopOrder(searchID)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtShopOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles txtShopOrder.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim searchID As Int32
                If Int32.TryParse(txtShopOrder.Text, searchID) Then
                    If DAL.MfgOrderExists(searchID) Then LoadShopOrder(searchID)
                End If
            End If
        Catch ex As Exception
            TelvaRaCommon.ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub LoadShopOrder(mfgOrderID As Integer)
        ' The tree is set up through the property first, and only after that is the view given its
        ' type and loaded for the same order.
        Me.MfgOrderID = mfgOrderID
        ctlView.ViewType = TelvaRaControlLib.ctlView.Views.LifeCycleSubView
        ctlView.LoadView(mfgOrderID)

    End Sub

End Class
