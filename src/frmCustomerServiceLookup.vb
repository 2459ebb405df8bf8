' Drives a lookup panel whose criteria are customer, PO, sales order, shop order, operation, time
' card, employee, part, material, tag and a hide-closed flag, and reports each change to the
' hosting code through events. Each box's Validated or Enter-key handler assigns a property. That
' setter usually calls ClearAll so the other criteria reset, then loads display text through the
' data-access layer and raises the matching change event. ClearAll pushes a snapshot of the
' resulting criteria onto a history stack, and GoBack pops it to restore an earlier state. The
' Load handler must run first, because it creates that stack and fills the autocomplete sources
' and the tag list.
Imports Launcher
Imports TelvaRaControlLib
Imports TelvaRaCommon

Public Class frmCustomerServiceLookup
    ''' <summary>
    ''' Stack of criteria snapshots. ClearAll pushes one on every call, GoBack pops them, and the
    ''' Back button is enabled only while it holds entries.
    ''' </summary>
    Private mFilterHistory As Stack(Of Filter)

    ''' <summary>
    ''' Each change event passes the new criterion value as Object, so subscribers must cast it to
    ''' the property's type.
    ''' </summary>
    Public Delegate Sub ValueChange(value As Object)
    Public Event CustomerChange As ValueChange
    Public Event CustomerPOChange As ValueChange
    Public Event SalesOrderChange As ValueChange
    Public Event ShopOrderChange As ValueChange
    Public Event OperationChange As ValueChange
    Public Event TimeCardChange As ValueChange
    Public Event EmployeeChange As ValueChange
    Public Event MaterialChange As ValueChange
    Public Event ComponentChange As ValueChange
    Public Event HideClosedChanged As ValueChange
    Public Event ComponentTagChanged As ValueChange

    ''' <summary>
    ''' Refresh and Clear carry no values. Subscribers read the public properties instead.
    ''' </summary>
    Public Event Refresh As EventHandler
    Public Event Clear As EventHandler

    Private mCustomer As Integer
    ''' <summary>
    ''' A positive ID first resets every other criterion through ClearAll, then shows the partner
    ''' name and narrows the sales order lookup. Zero or a negative value stores 0 and clears only
    ''' the name. CustomerChange fires for every change, including the reset to 0 that ClearAll
    ''' makes.
    ''' </summary>
    Public Property Customer As Integer
        Get
            Return mCustomer
        End Get
        Set(value As Integer)
            If mCustomer <> value Then
                If value > 0 Then
                    ClearAll(lkpCustomer)
                    txtCustomerName.Text = CustCommon.CommonDAL.GetPartnerName(value)
                    ' Narrows the sales order lookup to this customer. For example, customer 42
                    ' gives the filter "PartnersID=42".
                    lkpSalesOrder.Filter = String.Format("PartnersID={0}", value)
                    mCustomer = value
                Else
                    mCustomer = 0
                    txtCustomerName.Clear()
                End If
                RaiseEvent CustomerChange(mCustomer)
            End If
        End Set
    End Property

    Private mCustomerPO As String
    ''' <summary>
    ''' VB string comparison treats Nothing and an empty string as equal. Assigning empty while the
    ''' field is still Nothing is therefore not a change and raises no event. Non-empty text resets
    ''' the other criteria and shows the text that DAL.GetPOString returns.
    ''' </summary>
    Public Property CustomerPO As String
        Get
            Return mCustomerPO
        End Get
        Set(value As String)
            If mCustomerPO <> value Then
                If Not String.IsNullOrEmpty(value) Then
                    ClearAll(lkpPONo)
                    txtPoNo.Text = DAL.GetPOString(value)
                    mCustomerPO = value
                Else
                    mCustomerPO = String.Empty
                    lkpPONo.Text = String.Empty
                    txtPoNo.Clear()
                End If
                RaiseEvent CustomerPOChange(mCustomerPO)
            End If
        End Set
    End Property

    Private mSalesOrder As Integer
    ''' <summary>
    ''' ClearAll runs before the new value is stored, so any change resets the other criteria.
    ''' SalesOrderChange is raised only for a positive number. Setting 0 silently clears the
    ''' description.
    ''' </summary>
    Public Property SalesOrder As Integer
        Get
            Return mSalesOrder
        End Get
        Set(value As Integer)
            If mSalesOrder <> value Then
                ClearAll(lkpSalesOrder)
                mSalesOrder = value
                If mSalesOrder > 0 Then
                    lkpSalesOrder.Text = mSalesOrder
                    txtSalesOrder.Text = DAL.GetSalesOrderDescription(mSalesOrder)
                    RaiseEvent SalesOrderChange(mSalesOrder)
                Else
                    txtSalesOrder.Clear()
                End If
            End If
        End Set
    End Property

    Private mShopOrder As Integer
    ''' <summary>
    ''' The ClearAll here also resets the operation and time card fields. That is why the Operation
    ''' setter restores mOperation after it assigns this property.
    ''' </summary>
    Public Property ShopOrder As Integer
        Get
            Return mShopOrder
        End Get
        Set(value As Integer)
            If mShopOrder <> value Then
                ClearAll(lkpShopOrder)
                mShopOrder = value
                If mShopOrder > 0 Then
                    lkpShopOrder.Text = mShopOrder
                    txtShopOrder.Text = DAL.GetMfgOrderDescription(mShopOrder)
                    RaiseEvent ShopOrderChange(mShopOrder)
                Else
                    txtShopOrder.Clear()
                End If
            End If
        End Set
    End Property

    Private mOperation As Long
    ''' <summary>
    ''' Loads the operation row. When one is found, the box shows name and status, for example
    ''' "Drill (Open)". Its MfgOrderID then goes through the ShopOrder setter, which raises
    ''' ShopOrderChange. When no row is found, only the name box is cleared and the new ID stays
    ''' stored.
    ''' </summary>
    Public Property Operation As Long
        Get
            Return mOperation
        End Get
        Set(value As Long)
            If mOperation <> value Then
                ClearAll(txtOperID)
                mOperation = value
                Dim tbl As DataTable = DAL.GetOperationDetail2(mOperation)
                If tbl.Rows.Count > 0 Then
                    txtOperName.Text = String.Format("{0} ({1})", tbl.Rows(0).Item("Name"), tbl.Rows(0).Item("Status"))
                    ShopOrder = CommonRes.GetInt(tbl.Rows(0).Item("MfgOrderID"))
                    ' The shop order's ClearAll has reset the operation; it is the filter kept.
                    mOperation = value
                    lkpShopOrder.Text = CommonRes.GetInt(tbl.Rows(0).Item("MfgOrderID"))
                Else
                    txtOperName.Clear()
                End If
            End If
        End Set
    End Property

    Private mTimeCard As Integer
    ''' <summary>
    ''' Resolves the card's operation through the Operation setter, so the shop order is selected as
    ''' well. The operation ID that results is then copied into txtOperID.
    ''' </summary>
    Public Property TimeCard As Integer
        Get
            Return mTimeCard
        End Get
        Set(value As Integer)
            If mTimeCard <> value Then
                ClearAll(txtTimeCard)
                mTimeCard = value
                Operation = DAL.GetTimeCardOperation(mTimeCard)
                txtOperID.Text = Operation
            End If
        End Set
    End Property

    Private mEmployee As Integer
    ''' <summary>
    ''' This setter does not call ClearAll; lkpEmployee_Validated clears the other criteria first.
    ''' Every change, including the reset to 0 from ClearAll, looks up a name and raises
    ''' EmployeeChange.
    ''' </summary>
    Public Property Employee As Integer
        Get
            Return mEmployee
        End Get
        Set(value As Integer)
            If mEmployee <> value Then
                mEmployee = value
                txtEmployee.Text = CustCommon.CommonDAL.GetEmployeeName(value)
                RaiseEvent EmployeeChange(mEmployee)
            End If
        End Set
    End Property

    Private mComponentID As String
    ''' <summary>
    ''' If a row is found but its Description is empty, the box shows the ID itself. For example,
    ''' part "A-1" with a blank description displays "A-1". As a result, lkpPartNo_Validated reports
    ''' "not found" only when the lookup returned no row. An empty value is stored without ClearAll
    ''' or an event.
    ''' </summary>
    Public Property ComponentID As String
        Get
            Return mComponentID
        End Get
        Set(value As String)
            If mComponentID <> value Then
                If Not String.IsNullOrEmpty(value) Then
                    ClearAll(lkpPartNo)
                    Dim tbl As DataTable = DAL.GetComponentLookup(value)
                    lkpPartNo.Text = value
                    If tbl.Rows.Count > 0 Then
                        txtPartNo.Text = tbl.Rows(0).Item("Description").ToString()
                        If String.IsNullOrEmpty(txtPartNo.Text) Then
                            txtPartNo.Text = value
                        End If
                    Else
                        txtPartNo.Clear()
                    End If
                    mComponentID = value

                    RaiseEvent ComponentChange(mComponentID)
                Else
                    mComponentID = value
                    txtPartNo.Clear()
                End If
            End If
        End Set
    End Property

    Private mMaterial As String
    ''' <summary>
    ''' ClearAll(lkpMaterial) keeps the material, and the code is stored even when the lookup finds
    ''' no row.
    ''' </summary>
    Public Property Material As String
        Get
            Return mMaterial
        End Get
        Set(value As String)
            If mMaterial <> value Then
                ClearAll(lkpMaterial)
                mMaterial = value
                Dim tbl As DataTable = CustCommon.CommonDAL.GetMaterialData(mMaterial)
                ' An empty code still runs the lookup. When nothing is found, the description is
                ' cleared and MaterialChange is not raised.
                If Not tbl.Rows.Count = 0 Then
                    lkpMaterial.Text = mMaterial
                    txtMaterial.Text = tbl.Rows(0).Item("Description")
                    RaiseEvent MaterialChange(mMaterial)
                Else
                    txtMaterial.Clear()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts True, which is the same value ClearAll restores on every call.
    ''' </summary>
    Private mHideClosed As Boolean = True
    Public Property HideClosed As Boolean
        Get
            Return mHideClosed
        End Get
        Set(value As Boolean)
            If mHideClosed <> value Then
                mHideClosed = value
                RaiseEvent HideClosedChanged(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both Nothing and DBNull selections read back as an empty string, so callers always get a
    ''' string.
    ''' </summary>
    Public Property ComponentTag As String
        Get
            If cboTag.SelectedValue Is Nothing OrElse cboTag.SelectedValue Is DBNull.Value Then
                Return String.Empty
            Else
                Return cboTag.SelectedValue.ToString()
            End If
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then
                cboTag.SelectedValue = value
            Else
                cboTag.SelectedValue = String.Empty
            End If
            ' Passes the raw SelectedValue, which can be Nothing. If the assignment changes the
            ' selected index, cboTag_SelectedIndexChanged raises this event as well.
            RaiseEvent ComponentTagChanged(cboTag.SelectedValue)
        End Set
    End Property
    ''' <summary>
    ''' The source argument is the control whose criterion survives; Nothing clears everything and
    ''' also raises Clear. The setters called here receive 0 or empty and take their branches that
    ''' skip ClearAll, so the call does not recurse. The other criteria are written straight to
    ''' their backing fields and raise no events.
    ''' </summary>
    Public Sub ClearAll(source As Object)
        If source IsNot lkpCustomer Then
            lkpCustomer.Text = String.Empty
            txtCustomerName.Clear()
            Customer = 0
        End If
        If source IsNot lkpEmployee Then
            lkpEmployee.Text = String.Empty
            txtEmployee.Clear()
            Employee = 0
        End If
        If source IsNot lkpMaterial Then
            lkpMaterial.Text = String.Empty
            txtMaterial.Clear()
            mMaterial = String.Empty
        End If
        If source IsNot lkpPartNo Then
            lkpPartNo.Text = String.Empty
            txtPartNo.Clear()
            ComponentID = String.Empty
        End If
        If source IsNot lkpSalesOrder Then
            lkpSalesOrder.Text = String.Empty
            txtSalesOrder.Clear()
            mSalesOrder = 0
        End If
        If source IsNot lkpShopOrder Then
            lkpShopOrder.Text = String.Empty
            txtShopOrder.Clear()
            mShopOrder = 0
        End If
        ' Operation and time card share one block keyed on txtOperID. A txtTimeCard source
        ' therefore matches no block, and both are cleared.
        If source IsNot txtOperID Then
            txtOperID.Clear()
            txtTimeCard.Clear()
            mTimeCard = 0
            mOperation = 0
        End If
        If source IsNot lkpPONo Then
            txtPoNo.Clear()
            CustomerPO = String.Empty
        End If
        If source IsNot cboTag Then
            cboTag.SelectedValue = String.Empty
        End If

        ' The field is set before the checkbox. When the checkbox handler runs, it sees no change
        ' and HideClosedChanged is not raised.
        mHideClosed = True
        chbHideClosed.Checked = True

        If source Is Nothing Then
            RaiseEvent Clear(Me, EventArgs.Empty)
        End If
        ' Records the state after clearing, read through the getters. A push happens on every
        ' call, including the nested calls made from setters.
        Dim fltr As Filter
        fltr.ComponentID = ComponentID
        fltr.Customer = Customer
        fltr.Employee = Employee
        fltr.HideClosed = HideClosed
        fltr.Material = Material
        fltr.Operation = Operation
        fltr.SalesOrder = SalesOrder
        fltr.ShopOrder = ShopOrder
        fltr.TimeCard = TimeCard
        fltr.CustomerPO = CustomerPO
        mFilterHistory.Push(fltr)
        btnBack.Enabled = True
    End Sub
    ''' <summary>
    ''' The stack depth is taken after the pop, so any snapshots the restoring setters push can be
    ''' removed. The assignment order matters: a later setter that calls ClearAll resets criteria
    ''' applied earlier in this sequence.
    ''' </summary>
    Public Sub GoBack()
        If mFilterHistory.Count > 0 Then
            Dim fltr As Filter = mFilterHistory.Pop()
            Dim depth As Integer = mFilterHistory.Count
            ComponentID = fltr.ComponentID
            Customer = fltr.Customer
            Employee = fltr.Employee
            HideClosed = fltr.HideClosed
            Material = fltr.Material
            Operation = fltr.Operation
            SalesOrder = fltr.SalesOrder
            ShopOrder = fltr.ShopOrder
            TimeCard = fltr.TimeCard
            CustomerPO = fltr.CustomerPO
            ' The setters used above push snapshots of their own through ClearAll; they are
            ' dropped, so the next GoBack steps further back.
            While mFilterHistory.Count > depth
                mFilterHistory.Pop()
            End While
            btnBack.Enabled = (mFilterHistory.Count > 0)
        End If
    End Sub
    ''' <summary>
    ''' Runs both on Enter and on leaving the box. Empty text or text that is not a whole number
    ''' sets Operation to 0. A repeated valid ID still calls ClearAll, but the setter then sees no
    ''' change.
    ''' </summary>
    Private Sub ProcessOperation_Enter()
        Dim opID As Long
        If Not String.IsNullOrEmpty(txtOperID.Text) AndAlso Long.TryParse(txtOperID.Text, opID) Then
            ClearAll(txtOperID)
            Operation = opID
        Else
            Operation = 0
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rules as ProcessOperation_Enter, but for Integer time card IDs.
    ''' </summary>
    Private Sub ProcessTimeCard_Entered()
        Dim timeCardID As Integer
        If Not String.IsNullOrEmpty(txtTimeCard.Text) AndAlso Integer.TryParse(txtTimeCard.Text, timeCardID) Then
            ClearAll(txtTimeCard)
            TimeCard = timeCardID
        Else
            TimeCard = 0
        End If
    End Sub
    ''' <summary>
    ''' This handler is also wired to lkpPONo.Validated, so leaving the PO box reapplies the
    ''' customer from lkpCustomer's text. The setter ignores a value that has not changed.
    ''' </summary>
    Private Sub lkpCustomer_Validated(sender As Object, e As EventArgs) Handles lkpCustomer.Validated, lkpPONo.Validated
        Try
            Cursor = Cursors.WaitCursor
            Customer = CommonRes.GetInt(lkpCustomer.Text)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Non-empty text resets the other criteria through the CustomerPO setter. Blank text resets
    ''' only the PO.
    ''' </summary>
    Private Sub lkpPONo_Validated(sender As Object, e As EventArgs) Handles lkpPONo.Validated
        Try
            Cursor = Cursors.WaitCursor
            CustomerPO = lkpPONo.Text
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The text is converted with CommonRes.GetInt, and the setter decides what a zero or unchanged
    ''' result does.
    ''' </summary>
    Private Sub lkpSalesOrder_Validated(sender As Object, e As EventArgs) Handles lkpSalesOrder.Validated
        Try
            Cursor = Cursors.WaitCursor
            SalesOrder = CommonRes.GetInt(lkpSalesOrder.Text)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lkpShopOrder_Validated(sender As Object, e As EventArgs) Handles lkpShopOrder.Validated
        Try
            Cursor = Cursors.WaitCursor
            ShopOrder = CommonRes.GetInt(lkpShopOrder.Text)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtOperID_Validated(sender As Object, e As EventArgs) Handles txtOperID.Validated
        Try
            Cursor = Cursors.WaitCursor
            ProcessOperation_Enter()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the Enter key triggers processing. Other keys return early, and Finally still restores
    ''' the cursor.
    ''' </summary>
    Private Sub txtOperID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOperID.KeyDown
        Try
            Cursor = Cursors.WaitCursor
            If e.KeyCode <> Keys.Enter Then
                Return
            End If
            ProcessOperation_Enter()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtTimeCard_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTimeCard.KeyDown
        Try
            Cursor = Cursors.WaitCursor
            If e.KeyCode <> Keys.Enter Then
                Return
            End If
            ProcessTimeCard_Entered()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtTimeCard_Validated(sender As Object, e As EventArgs) Handles txtTimeCard.Validated
        Try
            Cursor = Cursors.WaitCursor
            ProcessTimeCard_Entered()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A blank box clears only the displayed name. The stored Employee is kept and no event fires.
    ''' </summary>
    Private Sub lkpEmployee_Validated(sender As Object, e As EventArgs) Handles lkpEmployee.Validated
        Try
            Cursor = Cursors.WaitCursor
            If Not String.IsNullOrEmpty(lkpEmployee.Text) Then
                ClearAll(lkpEmployee)
                Employee = CommonRes.GetInt(lkpEmployee.Text)
            Else
                txtEmployee.Clear()
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The message appears when the ComponentID setter left txtPartNo empty, which means no
    ''' component row was found.
    ''' </summary>
    Private Sub lkpPartNo_Validated(sender As Object, e As EventArgs) Handles lkpPartNo.Validated
        Try
            Cursor = Cursors.WaitCursor
            If Not String.IsNullOrEmpty(lkpPartNo.Text) Then
                ClearAll(lkpPartNo)
                ComponentID = lkpPartNo.Text
                If String.IsNullOrEmpty(txtPartNo.Text) Then
                    MessageBox.Show("Part No. not found.")
                End If
            Else
                txtPartNo.Clear()
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A blank box clears only the description and keeps the stored material.
    ''' </summary>
    Private Sub lkpMaterial_Validated(sender As Object, e As EventArgs) Handles lkpMaterial.Validated
        Try
            Cursor = Cursors.WaitCursor
            If Not String.IsNullOrEmpty(lkpMaterial.Text) Then
                ClearAll(lkpMaterial)
                Material = lkpMaterial.Text
            Else
                txtMaterial.Clear()
            End If
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' After ClearAll resets the checkbox, this assignment finds mHideClosed already True and does
    ''' nothing.
    ''' </summary>
    Private Sub chbHideClosed_CheckedChanged(sender As Object, e As EventArgs) Handles chbHideClosed.CheckedChanged
        Try
            HideClosed = chbHideClosed.Checked
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passing Nothing clears every criterion, raises Clear and still pushes a snapshot.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Try
            Cursor = Cursors.WaitCursor
            ClearAll(Nothing)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Raises Refresh so that subscribers do the actual reload with the current properties.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            RaiseEvent Refresh(Me, EventArgs.Empty)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' ClearAll and GoBack use mFilterHistory, so they depend on this handler having run.
    ''' </summary>
    Private Sub frmCustomerServiceLookup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            mFilterHistory = New Stack(Of Filter)
            lkpPartNo.SourceTable = "Component"
            lkpPartNo.SourceField = "ClassID"
            lkpPartNo.EnterJump = False
            lkpPartNo.LoadAutoCompleteSource()

            lkpMaterial.SourceTable = "Materials"
            lkpMaterial.SourceField = "MaterialCode"
            lkpMaterial.EnterJump = False
            lkpMaterial.LoadAutoCompleteSource()

            lkpPONo.SourceTable = "vCustomerPOs"
            lkpPONo.SourceField = "CustomerPONo"
            lkpPONo.EnterJump = False
            lkpPONo.LoadAutoCompleteSource()

            ' Binds the tag combo to the "Value" column of vTags, used both as display and as
            ' value, with an empty row added.
            TelvaRaControlLib.TelvaRaUIHelper.BindComboBox(cboTag, TelvaRaUIHelper.AddEmptyRow(GetTags(), "Value", "Value", Nothing, Nothing), "Value", "Value", Nothing)
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Function GetTags() As DataTable
        Return MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT * FROM vTags", False)
    End Function

    ''' <summary>
    ''' GoBack does nothing when the stack is empty and disables the button once it empties.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Try
            GoBack()
        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reports user selections through ComponentTag, so subscribers receive a string, empty for no
    ''' selection.
    ''' </summary>
    Private Sub cboTag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTag.SelectedIndexChanged
        RaiseEvent ComponentTagChanged(ComponentTag)
    End Sub
End Class
