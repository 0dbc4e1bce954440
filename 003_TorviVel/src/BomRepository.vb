' Reads job and drawing identifiers from the active Inventor assembly's custom properties, then
' walks its structured BOM and sends one drawing-part record per row or per counted unit to
' DataRepository. InitialiseBom must succeed before ProcessBom: it sets up the BOM view, loads the
' job and drawing ids, and fills _parts with the parts already stored for that job and drawing.
' ProcessBom checks each handle it builds against _parts to choose *ADD* or *EDIT*. It recurses
' into child rows, sharing _iso and _childPartNo so that each nested row carries the part number
' of the row it sits under. Both methods show errors in a message box and return False instead of
' throwing.
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports Inventor
Imports TorviVel.TorviVel

Public Class BomRepository
    Implements IBomRepository

    Dim _doc As AssemblyDocument
    Dim _bom As BOM
    Public BomView As BOMView
    ''' <summary>
    ''' True while ProcessBom is inside child rows; it decides whether a row records its own part
    ''' number or the one already held in _childPartNo.
    ''' </summary>
    Dim _iso As Boolean
    ''' <summary>
    ''' Part number sent as the last argument of every record: a top-level row's own number, or the
    ''' enclosing row's number for nested rows.
    ''' </summary>
    Dim _childPartNo As String
    Dim _repo As New DataRepository
    ''' <summary>
    ''' Parts already stored for the current job and drawing, filled by InitialiseBom; ProcessBom
    ''' needs it set before any row reaches the handle lookup.
    ''' </summary>
    Dim _parts As List(Of AddinSearchPartResult)

    Public JobId As Integer
    Public JobNo As Integer
    Public JobName As String
    Public DrawingId As Integer
    Public DrawingNo As String
    Public DrawingName As String

    Public Async Function InitialiseBom() As Task(Of Boolean) Implements IBomRepository.InitialiseBom
        Try

            _doc = StandardAddInServer.g_inventorApplication.ActiveDocument
            _bom = _doc.ComponentDefinition.BOM

            ' All levels of the structured view are used, and rows sharing a part number are not
            ' merged, so each row keeps its own reference key.
            _bom.StructuredViewFirstLevelOnly = False
            _bom.SetPartNumberMergeSettings(False)
            _bom.StructuredViewEnabled = True
            BomView = _bom.BOMViews.Item("Structured")

            'determine the current jobid
            Dim job As String = _doc.PropertySets.GetProperty("User Defined Properties", "DbJobId", "0")
            ' A missing or empty property is created as "0" for later runs, but the local stays
            ' empty, so the conversion below throws into the catch on this run.
            If String.IsNullOrEmpty(job) Then _doc.PropertySets.AddProperty("User Defined Properties", "DbJobId", "0")
            Dim jobno As String = _doc.PropertySets.GetProperty("User Defined Properties", "DbJobNo", "0")
            If String.IsNullOrEmpty(jobno) Then _doc.PropertySets.AddProperty("User Defined Properties", "DbJobNo", "0")
            JobName = _doc.PropertySets.GetProperty("User Defined Properties", "DbJobName", "")

            'determine drawingid
            Dim drawingid As String = _doc.PropertySets.GetProperty("User Defined Properties", "DbDrawingId", "0")
            If String.IsNullOrEmpty(drawingid) Then _doc.PropertySets.AddProperty("User Defined Properties", "DbDrawingId", "0")
            Dim drawingno As String = _doc.PropertySets.GetProperty("User Defined Properties", "DbDrawingNo", String.Empty)
            If String.IsNullOrEmpty(drawingno) Then _doc.PropertySets.AddProperty("User Defined Properties", "DbDrawingNo", "")
            DrawingName = _doc.PropertySets.GetProperty("User Defined Properties", "DbDrawingName", String.Empty)
            ' Non-numeric property text makes CType throw; the catch turns that into a message and
            ' a False result.
            JobId = CType(job, Integer)
            ' The locals jobno, drawingid and drawingno hide these fields, so the fields need Me.
            Me.JobNo = CType(jobno, Integer)
            Me.DrawingId = CType(drawingid, Integer)
            Me.DrawingNo = drawingno
            'verfiy current job/drw
            If JobId = 0 Then Return False
            If JobNo = 0 Then Return False
            If DrawingId = 0 Then Return False
            ' Their Handle values are later compared with the handles that ProcessBom builds.
            _parts = Await _repo.SearchPartsAsync(JobNo, DrawingId)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Initializing Bom", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Walks one level of rows depth first, so a row's child rows are recorded before the row
    ''' itself. The first failure anywhere in the tree shows its message in the innermost call, and
    ''' each outer level only passes False up.
    ''' </summary>
    Public Async Function ProcessBom(rws As BOMRowsEnumerator) As Task(Of Boolean) Implements IBomRepository.ProcessBom


        Try
            Dim searchHandle As String
            Dim tagNo As String = String.Empty
            For n = 1 To rws.Count

                Dim row = rws.Item(n)

                Dim docDef = row.ComponentDefinitions.Item(1)
                Dim partno = docDef.GetProperty("Design Tracking Properties", "Part Number", " ")
                Dim material = docDef.GetProperty("Design Tracking Properties", "Material", " ")
                Dim desc = docDef.GetProperty("Design Tracking Properties", "Description", " ")
                Dim tag = docDef.GetProperty("Design Tracking Properties", "Stock Number", " ")
                Dim rating As String
                Dim dn As String
                Dim sn As String
                Dim flangeFace As String
                Dim jobCosting As String
                ' tagNo is declared outside the loop, so it is cleared here or a virtual row would
                ' carry the previous row's tag.
                If TypeOf docDef Is VirtualComponentDefinition Then
                    tagNo = String.Empty
                    rating = String.Empty
                    dn = String.Empty
                    sn = String.Empty
                    flangeFace = String.Empty
                    jobCosting = String.Empty

                Else
                    rating = docDef.GetProperty("User Defined Properties", "RATING", " ")
                    dn = docDef.GetProperty("User Defined Properties", "SIZEDN", " ")
                    sn = docDef.GetProperty("User Defined Properties", "SN", " ")
                    flangeFace = docDef.GetProperty("User Defined Properties", "Flange_Face", " ")
                    tagNo = docDef.GetProperty("User Defined Properties", "TAG", " ")
                    ' A missing Flange_Face is added to a modifiable part as " ", while this
                    ' record sends an empty string; JOBCOSTING below follows the same rule.
                    If String.IsNullOrEmpty(flangeFace) Then
                        If docDef.Document.IsModifiable Then
                            If docDef.AddProperty("User Defined Properties", "Flange_Face", " ") Then
                                flangeFace = ""
                            End If
                        End If
                    End If
                    jobCosting = docDef.GetProperty("User Defined Properties", "JOBCOSTING", " ")
                    If String.IsNullOrEmpty(jobCosting) Then
                        If docDef.Document.IsModifiable Then
                            If docDef.AddProperty("User Defined Properties", "JOBCOSTING", " ") Then
                                jobCosting = ""
                            End If
                        End If
                    End If

                    ' Only non-virtual rows are descended.
                    Dim child = row.GetChildRows
                    If (child IsNot Nothing) Then
                        ' While _iso is set, child rows record the parent's part number as
                        ' _childPartNo. Top-level rows use their own. Both are put back after the
                        ' child rows, so this row and its siblings keep their own parent's number.
                        Dim parentIso = _iso, parentPartNo = _childPartNo
                        _iso = True
                        _childPartNo = partno
                        If Not Await ProcessBom(child) Then Return False
                        _iso = parentIso
                        _childPartNo = parentPartNo
                    End If

                End If

                ' At top level each row records its own part number; inside a recursion
                ' _childPartNo keeps the enclosing row's number.
                If Not _iso Then
                    _childPartNo = partno
                End If


                ' Only the first two space-separated tokens of TotalQuantity are used: the number
                ' and an optional unit.
                Dim s = row.TotalQuantity
                Dim vals() = s.Split(" "c)
                s = vals(0)
                Dim qty As Decimal
                If Not Decimal.TryParse(s, qty) Then
                    Throw New Exception("Invalid Qty format")
                End If
                ' unitq takes qty's value through its string form; a zero count is rejected.
                Dim unitq As Decimal
                If Not Decimal.TryParse(qty, unitq) Then
                    Throw New Exception("Invalid Unit Qty format")
                End If
                If unitq = 0 Then Throw New Exception("Invalid Unit Qty. Must not be Zero")

                Dim unitType = vals.GetFromStringArray(1)

                ' Lengths become metres rounded to one decimal place. For example, 120 in gives
                ' 120*25.4/1000 = 3.048, which is sent as 3.0, and 2550 mm gives 2.55, which
                ' rounds away from zero to 2.6. A quantity already in m is sent unrounded.
                If unitType = "in" Then
                    qty = Decimal.Round(qty * 25.4 / 1000, 1, MidpointRounding.AwayFromZero) 'Add to Bom in meters
                    unitType = "m"
                ElseIf unitType = "mm" Then
                    qty = Decimal.Round(qty / 1000, 1, MidpointRounding.AwayFromZero)
                    unitType = "m"
                End If
                ' Any unit other than in, mm or m throws, which fails the whole walk.
                If Not String.IsNullOrEmpty(unitType) AndAlso unitType <> "m" Then
                    Throw New Exception("Unit Type not in permitted range")
                End If

                ' The row's reference key, as a string, is the part of each handle that identifies
                ' the row; the BOM item number and a counter or quantity are appended to it.
                Dim cxt = _doc.ReferenceKeyManager.CreateKeyContext()
                Dim key(-1) As Byte
                row.GetReferenceKey(key, cxt)
                Dim rowHandle = _doc.ReferenceKeyManager.KeyToString(key)
                Dim bomItemNo = row.ItemNumber

                ' A row with no unit is counted as items and gets one record per unit with
                ' quantity 1. For example, unitq 3 on item 5 gives the handles key~5~1, key~5~2
                ' and key~5~3.
                If String.IsNullOrEmpty(unitType) Then
                    For i = 1 To unitq
                        searchHandle = $"{rowHandle}~{bomItemNo}~{i.ToString}"

                        Dim rslt As String

                        ' The result is *EDIT* when a stored part already has this exact handle,
                        ' otherwise *ADD*.
                        If _parts.Any(Function(p) p.Handle = searchHandle) Then
                            rslt = "*EDIT*"
                        Else
                            rslt = "*ADD*"
                        End If

                        Await _repo.AddEditDrawingPartAsync(JobId, JobNo, DrawingId, DrawingNo, DrawingName,
                                                       0, searchHandle, rslt, "", bomItemNo, tagNo, tag,
                                                       dn, desc, 1D, flangeFace, sn, rating, material, jobCosting, 0, _childPartNo)
                    Next

                Else
                    ' A measured row sends one record with the converted quantity inside its
                    ' handle, so a changed length gives a new handle and is sent as *ADD*.
                    searchHandle = $"{rowHandle}~{bomItemNo}~{qty.ToString}"

                    Dim rslt As String

                    If _parts.Any(Function(p) p.Handle = searchHandle) Then
                        rslt = "*EDIT*"
                    Else
                        rslt = "*ADD*"
                    End If
                    Await _repo.AddEditDrawingPartAsync(JobId, JobNo, DrawingId, DrawingNo, DrawingName,
                                                       0, searchHandle, rslt, "", bomItemNo, tagNo, tag,
                                                       dn, desc, qty, flangeFace, sn, rating, material, jobCosting, 0, _childPartNo)
                End If

            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Processing the Bom", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function



End Class
