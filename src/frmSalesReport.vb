''' <summary>
''' Lets the user pick a date period and optional machine, work center and department filters, lists
''' the matching part class IDs, and runs one of three sales reports over that list. The load button
''' stores the period and filters in the form fields and fills txtParts. The three report buttons
''' then read startDate, endDate and the current txtParts text, so they use the period stored at
''' form load or by the last load click, plus any manual edits to the list.
''' </summary>
Public Class frmSalesReport

    ''' <summary>
    ''' Declared without a type, so each field is Object and can hold either a value or
    ''' DBNull.Value.
    ''' </summary>
    Private startDate, endDate, workUnitsID, workUnitGroupID, departmentID

    Private Sub frmSalesReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ctlPeriod.Init("tm") ' Set the date period control to this month.
        ' Record values from date period control that are used in queries
        startDate = ctlPeriod.DateFrom
        ' Until the load button is clicked, reports get these raw control dates, without the
        ' DBNull mapping applied below.
        endDate = ctlPeriod.DateTo
    End Sub

    Private Sub btnLoadParts_Click(sender As Object, e As EventArgs) Handles btnLoadParts.Click
        Try
            ' Set parameter values that begin queries based on the selected period values
            startDate = DBNull.Value
            ' A date not later than Date.MinValue counts as unset and is passed as DBNull.Value
            ' instead of a date.
            If ctlPeriod.DateFrom > Date.MinValue Then startDate = ctlPeriod.DateFrom
            endDate = DBNull.Value
            If ctlPeriod.DateTo > Date.MinValue Then endDate = ctlPeriod.DateTo
            workUnitsID = DBNull.Value
            If Not String.IsNullOrEmpty(lupMachine.Text) Then workUnitsID = lupMachine.Text
            workUnitGroupID = DBNull.Value
            If Not String.IsNullOrEmpty(lupWorkcenter.Text) Then workUnitGroupID = lupWorkcenter.Text
            departmentID = DBNull.Value
            If Not String.IsNullOrEmpty(lupDepartment.Text) Then departmentID = lupDepartment.Text

            ' The five values bind in order to @PARAM0 through @PARAM4, so their order here must
            ' match the function's parameters.
            Dim dt As DataTable = RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("select * from exact.fGetProducedPArts(@PARAM0, @PARAM1, @PARAM2, @PARAM3, @PARAM4)",
                  False, startDate, endDate, workUnitsID, workUnitGroupID, departmentID)


            Dim partsStr = String.Empty
            Dim separator = String.Empty
            Dim partsCount As Integer = 0
            ' The separator is empty for the first row only; rows with ClassID A, B, C give "A, B,
            ' C" and a count of 3, and no rows give an empty list and 0.
            For Each rw As DataRow In dt.Rows
                partsStr &= separator & rw("ClassID").ToString()
                separator = ", "
                partsCount += 1
            Next
            Label5.Text = String.Format("Parts Count: {0}", partsCount)
            txtParts.Text = partsStr

        Catch ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim rep As RKbaseControlLib.frmRep = New RKbaseControlLib.frmRep

            ' The Finally block restores the cursor even when the report throws.
            Me.Cursor = Cursors.WaitCursor

            ' Directly execute report
            rep.ItemProperties("Name") = "SalesByPartList"
            rep.ItemProperties("Title") = "Sales"
            rep.ItemProperties("Copies") = 0
            rep.ItemProperties("Destination") = 0
            rep.ItemProperties("Parameter1") = startDate
            rep.ItemProperties("Parameter2") = endDate
            ' This calls the form's own Format, not the VB string formatter, so line breaks typed
            ' into the list become ", " separators.
            rep.ItemProperties("Parameter3") = Format(txtParts.Text)
            rep.Connection = RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.Connection
            rep.Execute()
        Catch Ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(Ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Button2_Click; only the report name differs.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Dim rep As RKbaseControlLib.frmRep = New RKbaseControlLib.frmRep

            Me.Cursor = Cursors.WaitCursor

            ' Directly execute report
            rep.ItemProperties("Name") = "SalesByPartList_PArtners"
            rep.ItemProperties("Title") = "Sales"
            rep.ItemProperties("Copies") = 0
            rep.ItemProperties("Destination") = 0
            rep.ItemProperties("Parameter1") = startDate
            rep.ItemProperties("Parameter2") = endDate
            rep.ItemProperties("Parameter3") = Format(txtParts.Text)
            rep.Connection = RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.Connection
            rep.Execute()
        Catch Ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(Ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Button2_Click; only the report name differs.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            Dim rep As RKbaseControlLib.frmRep = New RKbaseControlLib.frmRep

            Me.Cursor = Cursors.WaitCursor

            ' Directly execute report
            rep.ItemProperties("Name") = "SalesByPartList_Date"
            rep.ItemProperties("Title") = "Sales"
            rep.ItemProperties("Copies") = 0
            rep.ItemProperties("Destination") = 0
            rep.ItemProperties("Parameter1") = startDate
            rep.ItemProperties("Parameter2") = endDate
            rep.ItemProperties("Parameter3") = Format(txtParts.Text)
            rep.Connection = RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper.Connection
            rep.Execute()
        Catch Ex As Exception
            RKbaseCommon.ErrHandler.ShowErr(Ex, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Only the CR LF pair is replaced, so "A" &amp; vbCrLf &amp; "B" becomes "A, B".
    ''' </summary>
    Private Function Format(ByVal input As String) As String
        Format = input.Replace(vbCrLf, ", ")
    End Function
End Class
