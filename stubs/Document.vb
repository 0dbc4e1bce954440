' Stand-in of Autodesk Inventor's documents, iProperties and structured BOM for running the add-in
' outside Inventor; it is not Inventor. An assembly document is read from a UTF-8 text file of
' lines whose fields are separated by "|" ('#' lines and blank lines are skipped):
'   Property|<set name>|<property name>|<value>      an iProperty of the document
'   Row|<item number>|<total quantity>|<kind>         a BOM row; kind is Part, ReadOnly or Virtual,
'                                                     item 3.1 is a child row of item 3
'   RowProperty|<set name>|<property name>|<value>   an iProperty of the component of the row above
' Save writes the document back to its file in the same form.
Imports System.IO
Imports System.Text

Namespace Inventor

    Public Class Document
        Public Property FullFileName As String = ""
        Public Property DisplayName As String = ""
        Public Property IsModifiable As Boolean = True
        Public ReadOnly Property PropertySets As New PropertySets

        Public Sub New()
            PropertySets.Add("Design Tracking Properties")
            PropertySets.Add("User Defined Properties")
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, so a row component's document is never written, unlike
        ''' Inventor, where Save writes the document to its file. Only the AssemblyDocument override
        ''' saves, and it rewrites the whole text file.
        ''' </summary>
        Public Overridable Sub Save()
        End Sub
    End Class

    Public Class AssemblyDocument
        Inherits Document
        Public ReadOnly Property ComponentDefinition As New AssemblyComponentDefinition With {.Document = Me}
        Public ReadOnly Property ReferenceKeyManager As New ReferenceKeyManager

        Public Sub New(fileName As String)
            FullFileName = Path.GetFullPath(fileName)
            DisplayName = Path.GetFileName(fileName)
            Dim rows = ComponentDefinition.BOM.StructuredRows
            Dim last As BOMRow = Nothing
            For Each line In File.ReadAllLines(FullFileName)
                Dim f = line.Split("|"c)
                If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
                Select Case f(0)
                    Case "Property"
                        SetProperty(PropertySets, f(1), f(2), f(3))
                    Case "RowProperty"
                        SetProperty(last.ComponentDefinitions(1).Document.PropertySets, f(1), f(2), f(3))
                    Case "Row"
                        last = New BOMRow(f(1), f(2), f(3))
                        Dim parentNo = If(f(1).Contains("."), f(1).Substring(0, f(1).LastIndexOf("."c)), Nothing)
                        If parentNo Is Nothing Then rows.Added(last) Else Find(rows, parentNo).AddChild(last)
                End Select
            Next
        End Sub

        Private Shared Sub SetProperty(sets As PropertySets, setName As String, name As String, value As String)
            Dim pSet = sets.Cast(Of PropertySet)().FirstOrDefault(Function(s) s.Name = setName)
            If pSet Is Nothing Then pSet = sets.Add(setName)
            pSet.Add(value, name)
        End Sub

        Private Shared Function Find(rows As BOMRowsEnumerator, itemNumber As String) As BOMRow
            For Each row As BOMRow In rows
                If row.ItemNumber = itemNumber Then Return row
                If row.ChildRows IsNot Nothing AndAlso Find(row.ChildRows, itemNumber) IsNot Nothing Then Return Find(row.ChildRows, itemNumber)
            Next
            Throw New InvalidDataException("No BOM row " & itemNumber)
        End Function

        Public Overrides Sub Save()
            Dim text As New StringBuilder
            WriteProperties(text, "Property", PropertySets)
            WriteRows(text, ComponentDefinition.BOM.StructuredRows)
            File.WriteAllText(FullFileName, text.ToString())
        End Sub

        Private Shared Sub WriteProperties(text As StringBuilder, kind As String, sets As PropertySets)
            For Each pSet As PropertySet In sets
                For Each prop As [Property] In pSet
                    text.AppendLine($"{kind}|{pSet.Name}|{prop.Name}|{prop.Value}")
                Next
            Next
        End Sub

        Private Shared Sub WriteRows(text As StringBuilder, rows As BOMRowsEnumerator)
            For Each row As BOMRow In rows
                text.AppendLine($"Row|{row.ItemNumber}|{row.TotalQuantity}|{row.Kind}")
                WriteProperties(text, "RowProperty", row.ComponentDefinitions(1).Document.PropertySets)
                If row.ChildRows IsNot Nothing Then WriteRows(text, row.ChildRows)
            Next
        End Sub
    End Class

    Public Class PropertySets
        Inherits Items(Of PropertySet)
        ''' <summary>
        ''' By name or by number from 1; a missing set throws, as in Inventor.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(index As Object) As PropertySet
            Get
                If TypeOf index Is String Then Return List.First(Function(s) s.Name = CStr(index))
                Return List(CInt(index) - 1)
            End Get
        End Property
        Public Function Add(name As String) As PropertySet
            Return Added(New PropertySet With {.Name = name})
        End Function
    End Class

    Public Class PropertySet
        Inherits Items(Of [Property])
        Public Property Name As String
        ''' <summary>
        ''' By name or by number from 1; a missing property throws, as in Inventor.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(index As Object) As [Property]
            Get
                If TypeOf index Is String Then Return List.First(Function(p) p.Name = CStr(index))
                Return List(CInt(index) - 1)
            End Get
        End Property
        Public Function Add(value As Object, name As String) As [Property]
            If List.Any(Function(p) p.Name = name) Then Throw New ArgumentException("The property " & name & " already exists")
            Return Added(New [Property] With {.Name = name, .Value = value})
        End Function
    End Class

    Public Class [Property]
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ComponentDefinition
        Public Property Document As Document
    End Class

    Public Class AssemblyComponentDefinition
        Inherits ComponentDefinition
        Public ReadOnly Property BOM As New BOM
    End Class

    Public Class VirtualComponentDefinition
        Inherits ComponentDefinition
    End Class

    Public Class BOM
        Public Property StructuredViewFirstLevelOnly As Boolean
        Public Property StructuredViewEnabled As Boolean
        Friend ReadOnly StructuredRows As New BOMRowsEnumerator
        Private _merge As Boolean

        ''' <summary>
        ''' Only the merge flag is kept, excludeList is ignored and rows are never merged, unlike
        ''' Inventor, where merge True combines BOM rows that share a part number.
        ''' </summary>
        Public Sub SetPartNumberMergeSettings(merge As Boolean, Optional excludeList As Object = Nothing)
            _merge = merge
        End Sub

        Public ReadOnly Property BOMViews As BOMViews
            Get
                Return New BOMViews(Me)
            End Get
        End Property
    End Class

    Public Class BOMViews
        Private ReadOnly _bom As BOM
        Friend Sub New(bom As BOM)
            _bom = bom
        End Sub
        ''' <summary>
        ''' Only the "Structured" view exists, and only once it is enabled.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Object) As BOMView
            Get
                If CStr(index) <> "Structured" OrElse Not _bom.StructuredViewEnabled Then Throw New ArgumentException("No BOM view " & CStr(index))
                Return New BOMView With {.Name = "Structured", .BOMRows = _bom.StructuredRows}
            End Get
        End Property
    End Class

    Public Class BOMView
        Public Property Name As String
        Public Property BOMRows As BOMRowsEnumerator
    End Class

    Public Class BOMRowsEnumerator
        Inherits Items(Of BOMRow)
    End Class

    Public Class ComponentDefinitionsEnumerator
        Inherits Items(Of ComponentDefinition)
    End Class

    Public Class BOMRow
        Public ReadOnly Property ItemNumber As String
        Public ReadOnly Property TotalQuantity As String
        Friend ReadOnly Kind As String
        Public ReadOnly Property ComponentDefinitions As New ComponentDefinitionsEnumerator
        ''' <summary>
        ''' Nothing when the row has no child rows.
        ''' </summary>
        Public ReadOnly Property ChildRows As BOMRowsEnumerator

        Friend Sub New(itemNumber As String, totalQuantity As String, kind As String)
            Me.ItemNumber = itemNumber
            Me.TotalQuantity = totalQuantity
            Me.Kind = kind
            Dim def As ComponentDefinition = If(kind = "Virtual", New VirtualComponentDefinition, New ComponentDefinition)
            def.Document = New Document With {.IsModifiable = kind <> "ReadOnly"}
            ComponentDefinitions.Added(def)
        End Sub

        Friend Sub AddChild(row As BOMRow)
            If _ChildRows Is Nothing Then _ChildRows = New BOMRowsEnumerator
            _ChildRows.Added(row)
        End Sub

        ''' <summary>
        ''' The number of items: the quantity itself when it has no unit, else 1.
        ''' </summary>
        Public ReadOnly Property ItemQuantity As Integer
            Get
                Dim parts = TotalQuantity.Split(" "c)
                Return If(parts.Length = 1, CInt(Decimal.Parse(parts(0))), 1)
            End Get
        End Property

        ''' <summary>
        ''' The row's key, the same for this row in every session: its item number.
        ''' </summary>
        Public Sub GetReferenceKey(ByRef referenceKey() As Byte, Optional keyContext As Integer = 0)
            ' In this stub the key is the UTF-8 bytes of the item number and keyContext is
            ' ignored, unlike Inventor, whose reference keys are opaque bytes tied to a key
            ' context.
            referenceKey = Encoding.UTF8.GetBytes(ItemNumber)
        End Sub
    End Class

    Public Class ReferenceKeyManager
        Private _contexts As Integer
        Public Function CreateKeyContext() As Integer
            _contexts += 1
            Return _contexts
        End Function
        Public Function KeyToString(referenceKey() As Byte) As String
            Return Convert.ToBase64String(referenceKey)
        End Function
    End Class

End Namespace
