' Carries one part row from a search, with job, drawing, product, material, cost code, flange
' face, supplier and purchase order columns flattened in. Like the other result classes, it is a
' keyless, untracked entity in BRILELORDataModel.
Namespace TorviVel
Public Class AddinSearchPartResult
    Public Property Id As Integer
    Public Property JobId As Integer
    Public Property JobNo As String
    ''' <summary>
    ''' The related ids from here down are nullable, so a part not linked to a drawing, product,
    ''' material, cost code, flange face, supplier or order reads that id as Nothing instead of
    ''' zero.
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
    Public Property ItemNo As Integer
    ''' <summary>
    ''' Decimal, so a quantity need not be a whole number.
    ''' </summary>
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
