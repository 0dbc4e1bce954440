' Extension helpers that read and write Inventor document properties, addressed by property-set
' name and property name. The readers catch any lookup failure and return the caller's default.
' The writer over a ComponentDefinition finds or creates its set through GetPropertySet. The
' writer over PropertySets finds or creates the set inline and adds the property when it is
' missing.
Imports System.Runtime.CompilerServices
Imports Inventor

Friend Module PropertySetExtensions
    ' Property Sets
    Public Const CustomFieldCategory As String = "User Defined Properties"
    Public Const DesignTrackingCategory As String = "Design Tracking Properties"

    ' Component Properties
    Public Const JobIdProperty As String = "DbJobId"
    Public Const JobNoProperty As String = "DbJobNo"
    Public Const JobNameProperty As String = "DbJobName"
    Public Const DrawingIdProperty As String = "DbDrawingId"
    Public Const DrawingNoProperty As String = "DbDrawingNo"
    Public Const DrawingNameProperty As String = "DbDrawingName"


    <Extension()>
    Public Function GetProperty(compDef As ComponentDefinition, area As String, code As String, defaultValue As String) As String
        Dim props = compDef.Document.PropertySets
        Try
            ' A missing set, a missing property or a failed conversion of Value to String all end
            ' in the catch and return defaultValue.
            Return props.Item(area).Item(code).Value
        Catch
            Return defaultValue
        End Try
    End Function

    <Extension()>
    Public Function GetChildRows(rw As BOMRow) As BOMRowsEnumerator
        Return rw.ChildRows
    End Function

    <Extension>
    Public Function AddProperty(compDef As ComponentDefinition, area As String, code As String, value As String) As Boolean
        Dim propSet As PropertySet = GetPropertySet(compDef.Document, area)

        ' The property must already exist in the set, because nothing here catches a failed lookup
        ' and the exception reaches the caller.
        propSet(code).Value = value
        Return True
    End Function

    <Extension()>
    Public Function GetProperty(props As Inventor.PropertySets, area As String, code As String, defaultValue As String) As String
        Try
            Return props.Item(area).Item(code).Value
        Catch
            Return defaultValue
        End Try
    End Function

    <Extension>
    Public Function AddProperty(props As Inventor.PropertySets, area As String, code As String, value As String) As Boolean

        Dim propSet As PropertySet

        Try
            propSet = props.Item(area)
        Catch
            ' If looking up the set throws, a set with that name is created so the write can go
            ' ahead.
            propSet = props.Add(area)
        End Try

        Try
            ' True means an existing property was updated.
            propSet.Item(code).Value = value
            Return True
        Catch
            ' A missing property is added with its value, and False tells the caller it was new
            ' rather than updated.
            propSet.Add(value, code)
            Return False
        End Try

    End Function

    <Extension()>
    Public Function GetPropertySet(iDoc As Document, pSetName As String) As PropertySet
        Dim pSets As PropertySets
        Dim pSet As PropertySet
        Dim i As Integer

        Try
            pSets = iDoc.PropertySets

            ' Inventor collections are indexed from 1, so the loop runs from 1 to Count.
            For i = 1 To pSets.Count
                If pSets.Item(i).Name = pSetName Then
                    pSet = pSets.Item(i)
                    Exit Function
                End If
            Next

            pSet = pSets.Add(pSetName)
        Catch ex As Exception
            Return Nothing
        Finally
            ' The result is assigned in Finally, so both a set found before Exit Function and a
            ' newly added set are returned.
            GetPropertySet = pSet
        End Try
    End Function

    <Extension()>
    Public Function GetFromStringArray(str() As String, i As Integer) As String
        Try
            ' An out-of-range index returns an empty string instead of throwing.
            Return str(i)
        Catch
            Return ""
        End Try
    End Function

End Module
