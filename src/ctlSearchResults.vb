' Loads searchable records once, filters them by ID prefix as the user types, and shows the
' matches as clickable item controls in the results panel. Filter fills the cached list through
' LoadData on first use, then passes the matches to DisplayResults, which rebuilds the panel. A
' click on an item raises Close and then one type-specific show event carrying the item's ID.
Imports System.Windows.Forms
Imports LormeNix.ExtMethods
Imports TelvaRaCommon

Public Class ctlSearchResults
    Public Delegate Sub ShowLot(id As Integer)
    Public Delegate Sub ShowMaterial(id As String)
    Public Delegate Sub ShowMfgOrder(mfgOrederID As Integer)
    Public Delegate Sub ShowMoveTicket(id As Integer)
    Public Delegate Sub ShowOperation(id As Long)
    Public Delegate Sub ShowPart(id As String)
    Public Delegate Sub ShowSalesOrder(id As Integer)
    Public Delegate Sub ShowTimeCard(id As Integer)

    ''' <summary>
    ''' Raised both by the close button and before each item-driven show request.
    ''' </summary>
    Public Event Close As EventHandler
    Public Event ShowMfgOrder_Requested As ShowMfgOrder
    Public Event ShowOperation_Requested As ShowOperation
    Public Event ShowMoveTicket_Requested As ShowMoveTicket
    Public Event ShowLot_Requested As ShowLot
    Public Event ShowTimeCard_Requested As ShowTimeCard
    Public Event ShowPart_Requested As ShowPart
    Public Event ShowSalesOrder_Requested As ShowSalesOrder
	Public Event ShowMaterial_Requested As ShowMaterial


	Dim dtData As DataTable
    ''' <summary>
    ''' Built once by LoadData; Nothing means the cache has not been loaded yet.
    ''' </summary>
    Dim mData As List(Of ResultItem)

    Public ReadOnly Property Count As Integer
        Get
            ' Counts the item controls on display, not the matches in the cache.
            Return results.Controls.Count
        End Get
    End Property
    Sub New()
        Me.DoubleBuffered = True

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            results.AutoScroll = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ctlSearchResults_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            ErrHandler.ShowErr(ex, "")
        End Try
    End Sub

    Private Sub LoadData()
        Dim sql As String
        ' Each branch yields ID, Name and Type; numeric keys are cast to varchar so every row fits
        ' one string ID column, and UNION drops exact duplicate rows.
        sql = "select ID as ID, Name_Pref as Name, 'Part' as Type FROM Component 
union 
select cast(SalesOrderHeaderID as varchar(25)) as ID, p.PartnerName as Name, 'SalesOrder' as Type From SalesOrderHeader soh 
join Partners p ON p.PartnersID=soh.PartnersID 
union 
select cast(MfgOrderID as varchar(25)) as ID, EntityID as Name, 'MfgOrder' as Type from MfgOrder 
union  
select MaterialCode as ID, Description as Name, 'Material' as Type from Materials  
union 
select cast(od.ID as varchar(25)), o.Name, 'Operation' as Type from OperationDetail od join 
OperationDef o ON od.OperationID=o.OperationID 
union 
select cast(fir.ID as varchar(25)), 'Ticket' as Name, 'Quality' as Type from FinalInspectionRun fir"
        dtData = TelvaRaCommon.MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(sql, False)
        mData = New List(Of ResultItem)

        For Each row As DataRow In dtData.Rows
            Me.mData.Add(New ResultItem(CStr(row("ID")), CStr(row("Name")), CStr(row("Type"))))
        Next
    End Sub
    Public Sub Filter(filter As String)

		Dim found As New List(Of ResultItem)
        ' The first call loads the cache, and later calls reuse it.
        If Me.mData Is Nothing Then
            LoadData()
        End If

        For Each row As ResultItem In mData
            ' Case-insensitive prefix match on ID only; an empty filter matches every item.
            If row.ID.ToLower.StartsWith(filter.ToLower) Then
                found.Add(row)
                ' Stops collecting at 51 matches, which is enough to know the list is too long.
                If found.Count > 50 Then
                    Exit For
                End If
            End If
		Next

		' For example, 12 matches are displayed, while 50 or more clear the panel, so nothing is
		' shown until the filter narrows.
		If found.Count < 50 Then
			DisplayResults(found)
		Else
			' ToList copies the collection first because disposing a child removes it from
			' results.Controls during the loop.
			For Each old As Control In results.Controls.Cast(Of Control).ToList()
				old.Dispose()
			Next
			results.Controls.Clear()
		End If

	End Sub

    Private Sub DisplayResults(found As List(Of ResultItem))
        For Each old As Control In results.Controls.Cast(Of Control).ToList()
            old.Dispose()
        Next
        results.Controls.Clear()
        Dim ctl As ctlSearchResultItem
		Dim cntr As Integer = 0
        For Each item As ResultItem In found
            ctl = New ctlSearchResultItem(item, Me.images)
            AddHandler ctl.ItemClicked, AddressOf Item_Click
            results.Controls.Add(ctl)
			cntr += 1
			' Exits after the 21st control is added, so at most 21 of up to 49 matches appear.
			If cntr > 20 Then
				Exit For
			End If
		Next
	End Sub

	Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
		Try
			RaiseEvent Close(Me, EventArgs.Empty)
		Catch ex As Exception
			ErrHandler.ShowErr(ex, "")
		End Try
	End Sub

	Private Sub Item_Click(sender As Object, e As EventArgs)
		Dim item As ResultItem
		item = CType(sender, ResultItem)

		' Types with no matching Case below raise only Close.
		RaiseEvent Close(Me, EventArgs.Empty)

		Select Case item.Type
			Case "Part"
				RaiseEvent ShowPart_Requested(item.ID)
			Case "SalesOrder"
				' The SalesOrder, MfgOrder and Operation IDs were cast to text in LoadData and are
				' converted back to numbers here.
				RaiseEvent ShowSalesOrder_Requested(CInt(item.ID))
			Case "MfgOrder"
				RaiseEvent ShowMfgOrder_Requested(CInt(item.ID))
            Case "Material"
                RaiseEvent ShowMaterial_Requested(item.ID)
            Case "Operation"
                RaiseEvent ShowOperation_Requested(CLng(item.ID))
            Case "Quality"
                ' Quality rows carry a FinalInspectionRun ID, which is passed to
                ' ShowLot_Requested.
                RaiseEvent ShowLot_Requested(CInt(item.ID))

        End Select



    End Sub

End Class
