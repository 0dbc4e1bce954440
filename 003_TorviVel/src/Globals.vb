' Add-in-wide helpers: the shared Inventor application reference and the add-in client id read
' from the server class's Guid attribute. It also holds a wrapper that lets a raw window handle
' act as a WinForms owner, and a converter that turns .NET icons and bitmaps into OLE IPictureDisp
' objects through OleCreatePictureIndirect.
Imports System.Runtime.InteropServices
Imports Inventor
Imports System.ComponentModel
Imports TorviVel.TorviVel

Public Module Globals

    Public g_inventorApplication As Inventor.Application

    ''' <summary>
    ''' The result is the GuidAttribute value of StandardAddInServer wrapped in braces. If the
    ''' attribute is absent, objs(0) throws and the empty Catch leaves the result as "".
    ''' </summary>
    Function AddInClientID() As String
        Dim strReturn As String = ""
        Try
            Dim t As Type = GetType(StandardAddInServer)
            Dim objs() As Object = t.GetCustomAttributes(GetType(System.Runtime.InteropServices.GuidAttribute), False)
            Dim aGUID As System.Runtime.InteropServices.GuidAttribute = CType(objs(0), System.Runtime.InteropServices.GuidAttribute)
            strReturn = "{" + aGUID.Value + "}"
        Catch
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Wraps a native window handle as IWin32Window, so it can be passed where WinForms expects an
    ''' owner window.
    ''' </summary>
    Public Class WindowWrapper
        Implements IWin32Window

        Private _hwnd As IntPtr

        Public Sub New(ByVal handle As IntPtr)
            _hwnd = handle
        End Sub

        Public ReadOnly Property Handle As IntPtr Implements IWin32Window.Handle
            Get
                Return _hwnd
            End Get
        End Property
    End Class

    Public NotInheritable Class PictureDispConverter

        ''' <summary>
        ''' With PreserveSig False, a failing HRESULT is raised as an exception and the trailing out
        ''' pointer becomes the return value. AsAny marshals the PICTDESC class using its sequential
        ''' layout.
        ''' </summary>
        <DllImport("OleAut32.dll", EntryPoint:="OleCreatePictureIndirect", ExactSpelling:=True, PreserveSig:=False)>
        Private Shared Function OleCreatePictureIndirect(<MarshalAs(UnmanagedType.AsAny)> picdesc As Object, ByRef iid As Guid, <MarshalAs(UnmanagedType.Bool)> fOwn As Boolean) As stdole.IPictureDisp
        End Function

        Private Shared iPictureDispGuid As Guid = GetType(stdole.IPictureDisp).GUID

        ''' <summary>
        ''' Managed forms of the Win32 PICTDESC structure. Each nested class starts with the
        ''' cbSizeOfStruct and picType header, followed by the handle fields for its own picture
        ''' type.
        ''' </summary>
        Private NotInheritable Class PICTDESC

            Private Sub New()
            End Sub

            <StructLayout(LayoutKind.Sequential)>
            Public Class Icon

                Friend Sub New(icon As Drawing.Icon)
                    ' OleCreatePictureIndirect reads this size, so it must be the marshalled size
                    ' of this class.
                    Me.cbSizeOfStruct = Marshal.SizeOf(GetType(PICTDESC.Icon))
                    Me.picType = PICTDESC.PICTYPE_ICON
                    ' GetHicon makes a new icon handle from a bitmap copy of the icon.
                    Me.hicon = icon.ToBitmap().GetHicon()
                End Sub

                Friend cbSizeOfStruct As Int32 = 0
                Friend picType As Int32 = 0
                Friend hicon As IntPtr = IntPtr.Zero
                Friend unused1 As Int32 = 0
                Friend unused2 As Int32 = 0

            End Class

            <StructLayout(LayoutKind.Sequential)>
            Public Class Bitmap

                Friend Sub New(bitmap As Drawing.Bitmap)
                    Me.cbSizeOfStruct = Marshal.SizeOf(GetType(PICTDESC.Bitmap))
                    Me.picType = PICTDESC.PICTYPE_BITMAP
                    Me.hbitmap = bitmap.GetHbitmap()
                End Sub

                Friend cbSizeOfStruct As Int32 = 0
                Friend picType As Int32 = 0
                Friend hbitmap As IntPtr = IntPtr.Zero
                Friend hpal As IntPtr = IntPtr.Zero
                Friend unused As Int32

            End Class

            Public Const PICTYPE_BITMAP As Int16 = 1
            Public Const PICTYPE_ICON As Int16 = 3

        End Class

        Public Shared Function ToIPictureDisp(icon As Drawing.Icon) As stdole.IPictureDisp
            Dim pictIcon = New PICTDESC.Icon(icon)
            ' With fOwn True, the picture object owns the handle and destroys it when the picture
            ' is destroyed.
            Return OleCreatePictureIndirect(pictIcon, iPictureDispGuid, True)
        End Function

        Public Shared Function ToIPictureDisp(bmp As Drawing.Bitmap) As stdole.IPictureDisp
            Dim pictBmp = New PICTDESC.Bitmap(bmp)
            Return OleCreatePictureIndirect(pictBmp, iPictureDispGuid, True)
        End Function

    End Class

End Module
