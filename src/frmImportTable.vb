''' <summary>
''' Dialog that collects import settings (table name, primary key, drop flag and row limit). Each
''' property reads its control directly, so a value reflects whatever the control holds when the
''' caller asks.
''' </summary>
Public Class frmImportTable
    Public ReadOnly Property TableName As String
        Get
            Return txtTableName.Text
        End Get
    End Property

    Public ReadOnly Property PrimaryKey As String
        Get
            Return txtPK.Text
        End Get
    End Property

    Public ReadOnly Property DropTable As Boolean
        Get
            Return chbDrop.Checked
        End Get
    End Property

    Public ReadOnly Property MaxRows As Integer
        Get
            ' TryParse writes zero on failure, so a blank or non-numeric entry yields 0 rather
            ' than an error.
            Dim m As Integer = 0
            Integer.TryParse(txtMaxRows.Text, m)
            Return m
        End Get
    End Property


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = DialogResult.OK

    End Sub
End Class
