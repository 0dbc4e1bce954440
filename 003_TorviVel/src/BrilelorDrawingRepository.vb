' Copies job and drawing identifiers between the Inventor document in CurrentDocument and the
' shared fields in PublicProperties. LoadData reads each Db property from the user-defined set,
' writing a default into the document where the stored text is empty. SaveData writes the fields
' back and saves the document. CurrentDocument must be set before either call.
Imports Inventor

Public Class BrilelorDrawingRepository
    Public Function LoadData() As Boolean
        Try
            'Read Job data
            JobId = GetNumberProperty(JobIdProperty)
            JobNo = GetNumberProperty(JobNoProperty)

            ' GetProperty returns "[No Job Set]" and creates the property when it is missing. The
            ' check below covers a property that exists but is empty; in that case JobName itself
            ' stays empty.
            JobName = CurrentDocument.PropertySets.GetProperty(CustomFieldCategory, JobNameProperty, "[No Job Set]")
            If String.IsNullOrEmpty(JobName) Then CurrentDocument.PropertySets.AddProperty(CustomFieldCategory, JobNameProperty, "[No Job Set]")

            'Read Drawing data
            DrawingId = GetNumberProperty(DrawingIdProperty)

            DrawingNo = CurrentDocument.PropertySets.GetProperty(CustomFieldCategory, DrawingNoProperty, "0")
            If String.IsNullOrEmpty(DrawingNo) Then CurrentDocument.PropertySets.AddProperty(CustomFieldCategory, DrawingNoProperty, "0")

            DrawingName = CurrentDocument.PropertySets.GetProperty(CustomFieldCategory, DrawingNameProperty, "[No Drawing Set]")
            If String.IsNullOrEmpty(DrawingName) Then CurrentDocument.PropertySets.AddProperty(CustomFieldCategory, DrawingNameProperty, "[No Drawing Set]")
            ' True only when all six reads finish. Any exception ends in the Catch and returns
            ' False, leaving earlier fields set and later ones unchanged.
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error retrieving Inventor Property Set", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads a numeric Db property of CurrentDocument; an empty one is set to "0" and read as 0.
    ''' </summary>
    Private Function GetNumberProperty(propertyName As String) As Integer
        Dim text = CurrentDocument.PropertySets.GetProperty(CustomFieldCategory, propertyName, "0")
        If String.IsNullOrEmpty(text) Then
            CurrentDocument.PropertySets.AddProperty(CustomFieldCategory, propertyName, "0")
            Return 0
        End If
        ' CInt throws on non-numeric text, which jumps to LoadData's Catch and leaves every later
        ' field unread.
        Return CInt(text)
    End Function

    ''' <summary>
    ''' Returns False without saving when the set lookup yields Nothing or any write fails. Running
    ''' LoadData first creates any missing Db property these .Item lookups need.
    ''' </summary>
    Public Function SaveData() As Boolean
        Try
            'Write Job data
            Dim cpCustom As PropertySet = CurrentDocument.PropertySets.Item(CustomFieldCategory)
            If cpCustom IsNot Nothing Then
                With cpCustom
                    .Item(JobIdProperty).Value = JobId
                    .Item(JobNoProperty).Value = JobNo
                    .Item(JobNameProperty).Value = JobName
                    .Item(DrawingIdProperty).Value = DrawingId
                    .Item(DrawingNoProperty).Value = DrawingNo
                    .Item(DrawingNameProperty).Value = DrawingName
                End With

                ' Save runs only after all six values are written.
                CurrentDocument.Save()
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error retrieving Inventor Property Set", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
End Class
