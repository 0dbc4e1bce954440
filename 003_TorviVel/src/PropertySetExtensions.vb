' Extension helpers. FormExtensions closes dialogs with a result and switches cursors.
' PropertySetExtensions names the Db iProperties and reads, creates and finds Inventor properties
' and property sets, turning failures into defaults, empty strings or Nothing instead of
' exceptions. Reading a missing property through either GetProperty overload also creates it with
' its default.
Imports Inventor
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Public Module FormExtensions
    <Extension()>
    Public Sub CloseYes(frm As Form)
        ' The cursor is reset before closing so a wait cursor from CursorWait does not linger.
        ' DialogResult is set first so a ShowDialog caller receives Yes.
        frm.Cursor = Cursors.Default
        frm.DialogResult = DialogResult.Yes
        frm.Close()
    End Sub

    <Extension()>
    Public Sub CloseNo(frm As Form)
        frm.Cursor = Cursors.Default
        frm.DialogResult = DialogResult.No
        frm.Close()
    End Sub

    <Extension()>
    Public Sub CursorWait(frm As Form)
        frm.Cursor = Cursors.WaitCursor
    End Sub

    <Extension()>
    Public Sub CursorDefault(frm As Form)
        frm.Cursor = Cursors.Default
    End Sub

    <Extension()>
    Public Sub CountLabel(lbl As Label, qty As Integer)
        ' For example, a qty of 5 shows "Count: 5".
        lbl.Text = "Count: " & qty
    End Sub

End Module

Public Module PropertySetExtensions

#Region "Properties for cpCustom"
    Public Const JobIdProperty As String = "DbJobId"
    Public Const JobNoProperty As String = "DbJobNo"
    Public Const JobNameProperty As String = "DbJobName"

    Public Const DrawingIdProperty As String = "DbDrawingId"
    Public Const DrawingNoProperty As String = "DbDrawingNo"
    Public Const DrawingNameProperty As String = "DbDrawingName"

    ''' <summary>
    ''' Inventor property set names, matched by PropertySets.Item. The six Db properties above live
    ''' in the user-defined set.
    ''' </summary>
    Public Const CustomFieldCategory As String = "User Defined Properties"
    Public Const DesignTrackingCategory As String = "Design Tracking Properties"

#End Region

#Region "Iproperty Helper Subs"

    <System.Runtime.CompilerServices.Extension>
    Public Function GetProperty(compDef As ComponentDefinition,
                                area As String,
                                code As String,
                                defaultValue As String) As String
        Try
            Return compDef.Document.PropertySets.Item(area).Item(code).Value

        Catch ex As Exception
            ' Any failure, including a missing set or property, tries to add the property with its
            ' default. Unlike the PropertySets overload, it then returns String.Empty rather than
            ' the default.
            compDef.AddProperty(area, code, defaultValue)
            Return String.Empty
        End Try
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function GetChildRows(rw As BOMRow) As BOMRowsEnumerator
        Try
            ' Any exception from ChildRows becomes Nothing, so callers must check for Nothing
            ' before enumerating.
            Return rw.ChildRows
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    <System.Runtime.CompilerServices.Extension>
    Public Function AddProperty(compDef As ComponentDefinition,
                                area As String,
                                code As String,
                                value As String) As Boolean
        Try
            Dim pSet As PropertySet = compDef.Document.PropertySets.Item(area)
            ' PropertySet.Add takes the value first and the name second. A missing set adds
            ' nothing but still returns True.
            If pSet IsNot Nothing Then pSet.Add(value, code)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    <System.Runtime.CompilerServices.Extension>
    Public Function GetProperty(props As PropertySets,
                                area As String,
                                code As String,
                                defaultValue As String) As String
        Try
            ' Debug.WriteLine runs only in builds where DEBUG is defined.
            Debug.WriteLine(area & " " & code & " " & defaultValue)
            Return props.Item(area).Item(code).Value
        Catch ex As Exception
            ' A missing set or property is created with the default, and that default is returned.
            ' For example, a new DbDrawingNo comes back as "0".
            props.AddProperty(area, code, defaultValue)
            Return defaultValue
        End Try
    End Function


    <System.Runtime.CompilerServices.Extension>
    Public Function AddProperty(props As PropertySets,
                                area As String,
                                code As String,
                                value As String) As Boolean
        Try
            Dim pSet As PropertySet = props.Item(area)
            If pSet IsNot Nothing Then pSet.Add(value, code)

            Return True
        Catch ex As Exception
            ' Unlike the ComponentDefinition overload, a failure here is shown to the user before
            ' returning False.
            MessageBox.Show(ex.Message, "Error Adding Custom Property", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    <System.Runtime.CompilerServices.Extension>
    Public Function GetPropertySet(iDoc As Document, pSetName As String) As PropertySet
        ' Sets are scanned by Name. If none matches, the set is added and the scan repeats,
        ' returning Nothing if it is still not found. Console.WriteLine traces each name seen in
        ' the first pass.
        For Each pSet As PropertySet In iDoc.PropertySets
            Console.WriteLine(pSet.Name)
            If pSet.Name = pSetName Then Return pSet
        Next
        iDoc.PropertySets.Add(pSetName)
        For Each pSet As PropertySet In iDoc.PropertySets
            If pSet.Name = pSetName Then Return pSet
        Next
        Return Nothing

    End Function


    <System.Runtime.CompilerServices.Extension>
    Public Function GetFromStringArray(str As String(), i As Integer) As String
        Try
            ' An out-of-range index returns "" instead of throwing; for example, index 3 of a
            ' two-element array gives "".
            Return str(i)
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

End Module
