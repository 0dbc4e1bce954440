' Shared add-in helpers: a cached Inventor application, a client ID built from the assembly title,
' a wrapper that turns a raw window handle into an IWin32Window owner for dialogs, and a converter
' from Icon or Bitmap to the IPictureDisp form that COM expects.
Imports Inventor
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Public Module Globals

    '''<summary>
    ''' The global inventor application object.
    ''' It is always a good idea to cache the inventor application object for future use, 
    ''' since repeated calls into the inventor dll are expensive.
    '''</summary>
    Public g_inventorApplication As Inventor.Application

    'Returns the AddInClientID, based on the assembly title attribute,
    'acquired via reflection.
    Public Function AddInClientID() As String
        Try
            Dim titleAttribute As System.Reflection.AssemblyTitleAttribute
            titleAttribute = CType(System.Attribute.GetCustomAttribute(GetType(Globals).Assembly, _
                                GetType(System.Reflection.AssemblyTitleAttribute)), _
                                System.Reflection.AssemblyTitleAttribute)

            ' The title is wrapped in braces, so a title of Abc gives {Abc}; if the attribute is
            ' missing, reading Title throws, the catch swallows it and the function returns
            ' Nothing.
            Return "{" + titleAttribute.Title + "}"
        Catch 'Eat the exception
        End Try

    End Function

    Public Enum BrilelorMsgBoxStyle
        Information
        Exclamation
    End Enum

    ''' <summary>
    ''' Shows a message with the add-in's title and the icon that the style names.
    ''' </summary>
    Public Sub ShowMessage(text As String, Optional style As BrilelorMsgBoxStyle = BrilelorMsgBoxStyle.Information)
        MessageBox.Show(text, "BRILELOR", MessageBoxButtons.OK, If(style = BrilelorMsgBoxStyle.Exclamation, MessageBoxIcon.Exclamation, MessageBoxIcon.Information))
    End Sub

    Public Class WindowWrapper
        Implements System.Windows.Forms.IWin32Window
        Private _handle As IntPtr
        Public ReadOnly Property Handle() As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
            Get
                Return _handle
            End Get
        End Property
        Public Sub New(ByVal handle As IntPtr)
            _handle = handle
        End Sub
    End Class

    ''' <summary>
    ''' Inherits AxHost only to reach its protected shared GetIPictureDispFromPicture; the private
    ''' constructor keeps it from being created.
    ''' </summary>
    Public NotInheritable Class PictureDispConverter
        Inherits AxHost
        Private Sub New()
            MyBase.New(vbNullString)
        End Sub

        Public Shared Function ToIPictureDisp(icon As Icon) As stdole.IPictureDisp
            ' Icons are turned into bitmaps first, then converted the same way as in the Bitmap
            ' overload.
            Return CType(AxHost.GetIPictureDispFromPicture(icon.ToBitmap()), stdole.IPictureDisp)
        End Function

        Public Shared Function ToIPictureDisp(bmp As Bitmap) As stdole.IPictureDisp
            Return CType(AxHost.GetIPictureDispFromPicture(bmp), stdole.IPictureDisp)
        End Function
        <ComVisible(False)>
        NotInheritable Private Class PICTDESC

            Private Sub New()
            End Sub

            Public Const PICTYPE_BITMAP As Short = 1S
            Public Const PICTYPE_ICON As Short = 3S
        End Class
    End Class

End Module
