''' <summary>
''' An empty window that adds no controls, fields or behaviour to Form.
''' </summary>
Public Class frmImportInventory
    Inherits Form
End Class
