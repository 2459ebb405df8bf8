''' <summary>
''' Groups customer, order, operation, time card and employee numbers with component, material and
''' purchase-order text and a hide-closed flag.
''' </summary>
Public Structure Filter
    Public Customer As Integer
    Public SalesOrder As Integer
    Public ShopOrder As Integer
    Public Operation As Long
    Public TimeCard As Integer
    Public Employee As Integer
    Public ComponentID As String
    Public Material As String
    Public HideClosed As Boolean
    Public CustomerPO As String
    Public ComponentTag As String
End Structure
