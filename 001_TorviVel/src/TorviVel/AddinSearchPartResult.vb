' Row shape that AddinSearchPart returns in a list: one part line with its job, drawing, product,
' material, cost code, flange face, supplier and purchase order.
Namespace TorviVel
Public Class AddinSearchPartResult

    Public Property Id As Integer

    Public Property JobId As Integer

    Public Property JobNo As String

    ''' <summary>
    ''' Each linked record pairs a nullable Id with its text, so a part with no linked drawing,
    ''' product, supplier or order has Nothing in that Id.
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

    Public Property PurchaseOrderDate As DateTime?

    Public Property Handle As String

    Public Property PartsTitle As String

    Public Property PartsDescription As String

    ''' <summary>
    ''' ItemNo is an Integer and ItemQty a Decimal here, whereas AddinAddEditDrawingPart takes
    ''' ItemNo as a String and Qty as Nullable(Of Decimal), so values read back need converting
    ''' before being saved again.
    ''' </summary>
    Public Property ItemNo As Integer

    Public Property ItemQty As Decimal

    Public Property Size As String

    Public Property SizeDN As String

    Public Property Schedule As String

    Public Property Rating As String

    Public Property Material As String

    Public Property Layer As String

    Public Property Status As String
End Class
End Namespace
