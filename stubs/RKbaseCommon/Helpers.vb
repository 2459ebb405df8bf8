' Stand-ins for the framework's smaller helpers: the error box, single-value lookups, the document store,
' Excel sheets (read through ExcelDataReader) and the SpreadsheetML export.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports ExcelDataReader

Namespace RKbaseCommon
    Public Class ErrHandler
        Public Shared Sub ShowErr(ex As Exception, Optional message As String = "")
            MessageBox.Show(If(String.IsNullOrEmpty(message), "", message & vbCrLf) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Class

    Public Class ExternalFunc
        ''' <summary>Reads resultField of the first row of table whose keyField equals key; False when there is none.</summary>
        Public Shared Function afFileLookUp(table As String, ByRef result As String, resultField As String, keyField As String, key As Object) As Boolean
            Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable(String.Format("SELECT {0} FROM {1} WHERE {2}=@PARAM0", resultField, table, keyField), False, key)
            If dt.Rows.Count = 0 Then Return False
            result = CommonRes.GetStr(dt.Rows(0)(0))
            Return True
        End Function
    End Class

    Public Class FileTransferHelper
        ''' <summary>Writes the stored document to a temporary file and opens it.</summary>
        Public Shared Sub ShowDocument(documentID As Integer, employeeID As Integer)
            Dim dt = MSSqlHelper.GlobalMSSqlHelper.LoadDataTable("SELECT FileName, Content FROM exact.Documents WHERE DocumentID=@PARAM0", False, documentID)
            If dt.Rows.Count = 0 Then Throw New FileNotFoundException("Document " & documentID & " not found.")
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), documentID & "_" & IO.Path.GetFileName(CommonRes.GetStr(dt.Rows(0)("FileName"))))
            File.WriteAllBytes(path, If(TryCast(dt.Rows(0)("Content"), Byte()), New Byte() {}))
            ShellOpen(path)
        End Sub

        ''' <summary>Opens a document in the desktop's application for it (Mono cannot shell-open a document that is not executable).</summary>
        Public Shared Sub ShellOpen(path As String)
            Process.Start("xdg-open", """" & path & """")
        End Sub
    End Class

    Public Class MSExcelHelper
        Private ReadOnly mPath As String

        Public Sub New(path As String)
            mPath = path
        End Sub

        ''' <summary>Reads the sheet named in "select * from [sheet$]"; the first row holds the column names.</summary>
        Public Function LoadDataTable(sql As String, withKeys As Boolean) As DataTable
            ' Only the sheet name is taken from sql, and withKeys is ignored, so a column list or
            ' WHERE clause in the query has no effect and every row after the first comes back. A
            ' query in this [sheet$] form through the Excel OLE DB provider would apply them.
            Dim sheet = Regex.Match(sql, "\[(.+?)\$\]").Groups(1).Value
            Using stream = File.OpenRead(mPath), reader = ExcelReaderFactory.CreateReader(stream)
                Do
                    If String.Equals(reader.Name, sheet, StringComparison.OrdinalIgnoreCase) Then
                        Dim dt As New DataTable(sheet)
                        reader.Read()
                        For i = 0 To reader.FieldCount - 1
                            dt.Columns.Add(CommonRes.GetStr(reader.GetValue(i)))
                        Next
                        While reader.Read()
                            Dim row = dt.NewRow()
                            For i = 0 To reader.FieldCount - 1
                                row(i) = If(reader.GetValue(i), DBNull.Value)
                            Next
                            dt.Rows.Add(row)
                        End While
                        Return dt
                    End If
                Loop While reader.NextResult()
            End Using
            Throw New ArgumentException("Sheet " & sheet & " not found in " & mPath)
        End Function
    End Class
End Namespace

Namespace TelvaRaCommon
    Public Class ErrHandler
        Inherits RKbaseCommon.ErrHandler
    End Class

    Public Class ExternalFunc
        Inherits RKbaseCommon.ExternalFunc
    End Class

    Public Class FileTransferHelper
        Inherits RKbaseCommon.FileTransferHelper
    End Class

    Public Class MSExcelHelper
        Inherits RKbaseCommon.MSExcelHelper
        Public Sub New(path As String)
            MyBase.New(path)
        End Sub
    End Class

    Public Class SpreadsheetML
        Public Enum OrientationEnum
            Portrait
        End Enum

        ''' <summary>Writes the grid's visible columns and rows as a SpreadsheetML 2003 workbook and opens it.</summary>
        Public Shared Function ShowInExcel(grid As DataGridView, header As String, title As String, footer As String, orientation As OrientationEnum) As String
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), String.Join("_", title.Split(IO.Path.GetInvalidFileNameChars())) & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".xml")
            Const ss = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim columns = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            Using w = XmlWriter.Create(path, New XmlWriterSettings With {.Indent = True})
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", ss)
                w.WriteStartElement("Worksheet", ss)
                w.WriteAttributeString("Name", ss, Left(title, 31))
                w.WriteStartElement("Table", ss)
                WriteRow(w, columns.Select(Function(c) CObj(c.HeaderText)))
                For Each row As DataGridViewRow In grid.Rows
                    If row.Visible AndAlso Not row.IsNewRow Then WriteRow(w, columns.Select(Function(c) row.Cells(c.Index).Value))
                Next
                w.WriteEndElement()
                w.WriteStartElement("WorksheetOptions", "urn:schemas-microsoft-com:office:excel")
                w.WriteStartElement("PageSetup")
                w.WriteStartElement("Layout")
                w.WriteAttributeString("Orientation", orientation.ToString())
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            RKbaseCommon.FileTransferHelper.ShellOpen(path)
            Return path
        End Function

        Private Shared Sub WriteRow(w As XmlWriter, values As IEnumerable(Of Object))
            Const ss = "urn:schemas-microsoft-com:office:spreadsheet"
            w.WriteStartElement("Row", ss)
            For Each v In values
                w.WriteStartElement("Cell", ss)
                w.WriteStartElement("Data", ss)
                Dim isNumber = TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Single
                Dim isDate = TypeOf v Is Date
                w.WriteAttributeString("Type", ss, If(isNumber, "Number", If(isDate, "DateTime", "String")))
                If isDate Then
                    w.WriteString(CDate(v).ToString("yyyy-MM-ddTHH:mm:ss"))
                Else
                    w.WriteString(Convert.ToString(If(IsDBNull(v), "", v), Globalization.CultureInfo.InvariantCulture))
                End If
                w.WriteEndElement()
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End Sub
    End Class
End Namespace
