' Saves a drawing's bill of materials as parts, one row at a time. A caller sets BomView and the
' job and drawing fields, then calls InitialiseBom, which hands the view's top-level rows to
' ProcessBom. ProcessBom reads each row's columns by name and saves the row through a data
' repository when its quantity is above zero. It then recurses into the row's child rows, so parts
' are written depth first, parent before children.
Imports TorviVel.TorviVel

Partial Public Class BomRepository
    Implements IBomRepository
    ''' <summary>
    ''' Must be assigned before InitialiseBom, which reads its BOMRows directly.
    ''' </summary>
    Public BomView As Inventor.BOMView

    ''' <summary>
    ''' Job and drawing values are copied unchanged onto every part saved; JobNo and DrawingId also
    ''' scope the parts search in InitialiseBom.
    ''' </summary>
    Public JobId As Integer
    Public JobNo As Integer
    Public JobName As String
    Public DrawingId As Integer
    Public DrawingNo As String
    Public DrawingName As String

    Public Async Function InitialiseBom() As Task(Of Boolean) Implements IBomRepository.InitialiseBom

        Dim bolBomSaved As Boolean


        Dim repo As IDataRepository
        repo = New DataRepository

        Dim lstJobParts As List(Of AddinSearchPartResult)
        lstJobParts = Await repo.SearchPartsAsync(JobNo, DrawingId)


        bolBomSaved = Await ProcessBom(BomView.BOMRows)
        Return bolBomSaved
    End Function

    ''' <summary>
    ''' The Boolean result starts as True and is only ever replaced by the result of the last nested
    ''' call.
    ''' </summary>
    Public Async Function ProcessBom(rws As Inventor.BOMRowsEnumerator) As Task(Of Boolean) Implements IBomRepository.ProcessBom
        Dim evBomRow As Inventor.BOMRow
        Dim strSize As String
        Dim bolResult As Boolean = True

        For Each evBomRow In rws


            'Get The Row values
            Dim strFitting As String
            Dim strRating As String
            Dim strMaterial As String
            Dim strPartNumber As String
            Dim strInternalPartNo As String
            Dim strCostCode As String
            Dim strTagNo As String
            Dim strStatus As String
            Dim strLayer As String
            Dim strHandle As String
            Dim strRevised As String
            Dim strFlangeFace As String
            Dim strItemNo As String
            Dim strBranchItemNumber As String
            Dim strVendor As String
            Dim strUnits As String
            Dim decQty As Decimal
            Dim strDescription As String
            Dim strSizeDn As String

            strFitting = GetBomValue(evBomRow, "Fitting")
            strRating = GetBomValue(evBomRow, "Rating")
            strMaterial = GetBomValue(evBomRow, "Material")
            strPartNumber = GetBomValue(evBomRow, "PartNumber")
            strInternalPartNo = GetBomValue(evBomRow, "InternalPartNo")
            strCostCode = GetBomValue(evBomRow, "CostCode")
            strTagNo = GetBomValue(evBomRow, "TagNo")
            strStatus = GetBomValue(evBomRow, "Status")
            strLayer = GetBomValue(evBomRow, "Layer")
            strHandle = GetBomValue(evBomRow, "Handle")
            strRevised = GetBomValue(evBomRow, "Revised")
            strFlangeFace = GetBomValue(evBomRow, "FlangeFace")
            strItemNo = GetBomValue(evBomRow, "ItemNumber")
            strBranchItemNumber = GetBomValue(evBomRow, "BranchItemNo")
            strVendor = GetBomValue(evBomRow, "Vendor")
            strUnits = GetBomValue(evBomRow, "Units")
            strDescription = GetBomValue(evBomRow, "Description")
            strSizeDn = GetBomValue(evBomRow, "Size/DN")
            strSize = GetBomValue(evBomRow, "Size")

            Dim decUnitPrice As Decimal
            ' Unit price is always saved as zero.
            decUnitPrice = 0.0

            decQty = evBomRow.ItemQuantity

            ' Rows with zero or negative quantity are not saved, but their children are still
            ' walked; for example, a parent of quantity 0 holding two children of quantity 2 saves
            ' only the two children.
            If decQty > 0 Then

                Dim repo As IDataRepository
                repo = New DataRepository
                ' Each save is awaited before the next row is read, so parts are written in BOM
                ' order.
                Await repo.AddEditDrawingPartAsync(JobId, JobNo, DrawingId, DrawingNo, DrawingName, 0, strHandle, strStatus, strLayer, strItemNo, strTagNo, strSize, strSizeDn, strDescription, decQty, strFlangeFace, "", strRating, strMaterial, strCostCode, decUnitPrice, strPartNumber)

            End If


            'Get the sub-BOM
            If evBomRow.ChildRows IsNot Nothing Then
                bolResult = Await ProcessBom(evBomRow.ChildRows)
            End If

        Next

        Return bolResult
    End Function

End Class
