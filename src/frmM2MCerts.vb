' Shows a read-only grid of certificate rows supplied by the caller, and opens a certificate when
' its link cell is clicked. The caller must set Certificates and Service before the form loads.
' Load reads Service once to choose between two column layouts, then binds the grid to
' Certificates. Both layouts end with the same link column bound to Certificate, so the click
' handler works in either mode.
Imports RKbaseControlLib
Imports CustCommon.LorrobexCommon

Public Class frmM2MCerts
    ''' <summary>
    ''' Backing store for Certificates, bound as the grid's data source at load. Its column names
    ''' must match the DataPropertyName values set below.
    ''' </summary>
    Dim dtCerts As DataTable
    Dim mServices As Boolean

    Property Certificates As DataTable
        Get
            Return dtCerts
        End Get
        Set(value As DataTable)
            dtCerts = value
        End Set
    End Property

    Property Service As Boolean
        Get
            Return mServices
        End Get
        Set(value As Boolean)
            mServices = value
        End Set
    End Property


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Builds the material layout of six text columns and a certificate link column. With
    ''' AutoGenerateColumns off, only these columns appear, each bound by DataPropertyName, so any
    ''' other table columns stay hidden.
    ''' </summary>
    Private Sub InitGrid()
        With dgCerts
            .AutoGenerateColumns = False
            .AllowNew = False
            .AllowDelete = False
            .RowHeadersVisible = False
            .ReadOnly = True
            Dim col As New RKbaseTextColumn
            With col
                .Name = "Material"
                .DataPropertyName = "Material"
                .HeaderText = "Material"
                ' Fill columns share the spare width in proportion to FillWeight. At 150 against
                ' 100, Material gets one and a half times the width of each date or quantity
                ' column, and Bin at 70 gets less.
                .FillWeight = 150
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "ReceivedOn"
                .DataPropertyName = "ReceivedOn"
                .HeaderText = "Received On"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "ReceivedQty"
                .DataPropertyName = "ReceivedQty"
                .HeaderText = "Received Qty"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "IssuedOn"
                .DataPropertyName = "IssuedOn"
                .HeaderText = "Issued On"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "IssuedQty"
                .DataPropertyName = "IssuedQty"
                .HeaderText = "Issued Qty"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "Bin"
                .DataPropertyName = "Bin"
                .HeaderText = "Bin"
                .FillWeight = 70
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            ' A link column makes the cell text clickable, and dgCerts_CellContentClick handles
            ' the click.
            Dim col2 As New DataGridViewLinkColumn()
            With col2
                .Name = "Certificate"
                .DataPropertyName = "Certificate"
                .HeaderText = "Certificate"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col2)
        End With

    End Sub

    ''' <summary>
    ''' Builds the service layout from receiving fields. The grid column names need not match the
    ''' bound fields, because only DataPropertyName decides which table column fills each cell, and
    ''' the click handler checks that too.
    ''' </summary>
    Private Sub InitGridService()
        With dgCerts
            .AutoGenerateColumns = False
            .AllowNew = False
            .AllowDelete = False
            .RowHeadersVisible = False
            .ReadOnly = True
            Dim col As New RKbaseTextColumn
            With col
                .Name = "fdaterecv"
                .DataPropertyName = "fdaterecv"
                .HeaderText = "Date"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "fpono"
                .DataPropertyName = "fpono"
                .HeaderText = "PO No."
                .FillWeight = 80
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "fcompany"
                .DataPropertyName = "fcompany"
                .HeaderText = "Supplier"
                ' With all seven columns filling, Supplier takes 200 of the 730 total weight, a
                ' little over a quarter of the spare width.
                .FillWeight = 200
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "IssuedOn"
                .DataPropertyName = "fpartno"
                .HeaderText = "Part No."
                .FillWeight = 120
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "Rev"
                .DataPropertyName = "fpartrev"
                .HeaderText = "Rev"
                .FillWeight = 60
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            col = New RKbaseTextColumn
            With col
                .Name = "Qty"
                .DataPropertyName = "fqtyrecv"
                .HeaderText = "Qty"
                .FillWeight = 70
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col)
            Dim col2 As New DataGridViewLinkColumn()
            With col2
                .Name = "Certificate"
                .DataPropertyName = "Certificate"
                .HeaderText = "Certificate"
                .FillWeight = 100
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            dgCerts.Columns.Add(col2)

        End With

    End Sub

    ''' <summary>
    ''' Columns are built here rather than in the constructor so that Service, set after
    ''' construction, can choose the layout.
    ''' </summary>
    Private Sub frmM2MCerts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Service Then
            InitGrid()
        Else
            InitGridService()
        End If


        ' Binding happens after the columns exist so each row maps into the declared columns. A
        ' Nothing table leaves the grid empty.
        dgCerts.DataSource = Certificates

    End Sub

    Private Sub dgCerts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCerts.CellContentClick
        Try
            ' Header clicks report row index -1 and carry no data row, so they are ignored.
            If e.RowIndex < 0 Then Exit Sub
            ' Dispatch keys on the bound field name, which both layouts share for the link column.
            Dim field As String = dgCerts.Columns(e.ColumnIndex).DataPropertyName
            Select Case field
                Case "Certificate"
                    ' DataBoundItem is the row behind the grid row, and its Certificate value is
                    ' passed to ShowCertificate.
                    ShowCertificate(dgCerts.Rows(e.RowIndex).DataBoundItem("Certificate"))

            End Select
        Catch ex As Exception
            ' Any failure, including one from ShowCertificate, is reported to the user instead of
            ' escaping the event handler.
            RKbaseCommon.ErrHandler.ShowErr(ex)
        End Try
    End Sub
End Class
