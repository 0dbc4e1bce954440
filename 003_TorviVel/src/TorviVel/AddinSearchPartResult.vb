' Carries one part search result as plain settable properties: its job link, optional related
' records and the part's own attributes.
Namespace TorviVel
Public Class AddinSearchPartResult
    Public Property Id As Integer
    Public Property JobId As Integer
    Public Property JobNo As String
    ''' <summary>
    ''' Each nullable Id pairs with a text field, so a missing linked record is Nothing rather than
    ''' 0.
    ''' </summary>
    Public Property DrawingId As Integer?
    Public Property DrawingNo As String
    Public Property DrawingName As String
    Public Property ProductId As Integer?
    Public Property ProductName As String
    Public Property MaterialId As Integer?
    Public Property MaterialName As String
    Public Property CostCodeId As Integer?
    Public Property CostCode As String
    Public Property FlangeFaceId As Integer?
    Public Property FlangeFace As String
    Public Property SupplierId As Integer?
    Public Property SupplierName As String
    Public Property PurchaseOrderId As Integer?
    Public Property PurchaseOrderNo As String
    Public Property PurchaseOrderDate As Date?
    Public Property Handle As String
    Public Property PartsTitle As String
    Public Property PartsDescription As String
    Public Property ItemNo As Integer
    ''' <summary>
    ''' ItemNo and ItemQty default to 0 when unset, and Decimal allows fractional quantities.
    ''' </summary>
    Public Property ItemQty As Decimal
    Public Property Size As String
    Public Property SizeDN As String
    Public Property Schedule As String
    Public Property Rating As String
    ''' <summary>
    ''' Nothing keeps this Material text consistent with MaterialId or MaterialName.
    ''' </summary>
    Public Property Material As String
    Public Property Layer As String
    Public Property Status As String
End Class
End Namespace
