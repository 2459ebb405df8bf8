' A dialog that edits the ComponentQuantity row for the ClassID set before it is shown. It loads
' that row or adds a blank one, binds text boxes to its columns, and on OK saves the row through
' the shared SQL helper. Load must run before EOQ, TIQ or OK read row 0.
Imports TelvaRaCommon
Imports TelvaRaCommon.CommonRes

Public Class frmComponentQtys
    Public Property ClassID As String
    Private mData As DataTable

    ReadOnly Property EOQ As Double
        Get
            Return GetDbl(mData.Rows(0).Item("EstReleaseQty"))
        End Get
    End Property

    ReadOnly Property TIQ As Double
        Get
            Return GetDbl(mData.Rows(0).Item("MinStoreQty"))
        End Get
    End Property
    Private Sub frmComponentQtys_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()
        BindControls()
    End Sub

    Private Sub LoadData()
        Dim cmd As String = "SELECT * FROM ComponentQuantity WHERE ClassID=@PARAM0"
        mData = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(cmd, True, ClassID)
        ' With no matching row, a new row holding only ClassID is added, so the bindings and the
        ' row-0 properties have a record to use.
        If mData.Rows.Count = 0 Then
            Dim dr As DataRow = mData.NewRow()
            dr.Item("ClassID") = ClassID
            mData.Rows.Add(dr)
        End If
    End Sub

    Private Sub BindControls()
        ' The trailing 0 is shown when the column is DBNull, and OnPropertyChanged writes each
        ' keystroke straight to the row.
        txtTIQ.DataBindings.Add("Text", mData, "MinStoreQty", True, DataSourceUpdateMode.OnPropertyChanged, 0)
        txtEOQ.DataBindings.Add("Text", mData, "EstReleaseQty", True, DataSourceUpdateMode.OnPropertyChanged, 0)
        txtLotNo.DataBindings.Add("Text", mData, "LotNo", True, DataSourceUpdateMode.OnPropertyChanged, 0)
        lblClassID.DataBindings.Add("Text", mData, "ClassID")
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        For Each dr As DataRow In mData.Rows
            ' A quantity of 0 is stored as DBNull, so a zero entry saves as empty.
            If EOQ = 0 Then
                dr.Item("EstReleaseQty") = DBNull.Value
            End If
            If TIQ = 0 Then
                dr.Item("MinStoreQty") = DBNull.Value
            End If
        Next
        ' Commits the pending binding edit so the latest text reaches the row before Update.
        BindingContext(mData).EndCurrentEdit()
        MSSqlHelper.GlobalMSSqlHelper.Update(mData)
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
