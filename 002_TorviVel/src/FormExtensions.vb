' Form and label extension helpers for dialogs: closing with a Yes or No result, switching the
' cursor, and showing a record count.
Imports System.Windows.Forms

Friend Module FormExtensions

    ''' <summary>
    ''' DialogResult is set before Close so a ShowDialog caller reads Yes.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CloseYes(ByVal frm As Form)
        frm.DialogResult = System.Windows.Forms.DialogResult.Yes
        frm.Close()
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CloseNo(ByVal frm As Form)
        frm.DialogResult = System.Windows.Forms.DialogResult.No
        frm.Close()
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CursorWait(ByVal frm As Form)
        Cursor.Current = Cursors.WaitCursor
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CursorDefault(ByVal frm As Form)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Zero gives No Records Found, one gives 1 Record Found., and five gives 5 Records Found.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub CountLabel(ByVal lbl As Label, ByVal qty As Integer)
        If qty = 0 Then
            lbl.Text = "No Records Found"
        ElseIf qty = 1 Then
            lbl.Text = "1 Record Found."
        Else
            lbl.Text = qty.ToString + " Records Found."
        End If
    End Sub
End Module
