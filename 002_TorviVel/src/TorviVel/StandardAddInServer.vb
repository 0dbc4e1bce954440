' Implements the Inventor add-in entry points. Activate keeps the Inventor application in a shared
' field and subscribes to its user-interface events. Each ribbon reset then creates a
' ViewDrawingSummary and awaits its AddEditDrawing with the event's context. Deactivate clears
' both references, and clearing the WithEvents field removes the handler until the next Activate.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace TorviVel
''' <summary>
''' The Guid and ProgId identify this class to COM, which is how Inventor locates and creates the
''' add-in.
''' </summary>
<Guid("5956dd9c-773c-43bc-b9d8-c2aa64bf26ad"), ProgId("TorviVel.StandardAddInServer")>
Public Class StandardAddInServer
    Implements Inventor.ApplicationAddInServer


    ' Global variables
    Public Shared g_inventorApplication As Inventor.Application

    ' Inventor UI Event Handlers
    Private WithEvents m_uiEvents As Inventor.UserInterfaceEvents

    ' Inventor Button Definitions
    Private WithEvents _selectJobButton As Inventor.ButtonDefinition

#Region "ApplicationAddInServer Members"

    Public Sub Activate(addInSiteObject As Inventor.ApplicationAddInSite, firstTime As Boolean) Implements Inventor.ApplicationAddInServer.Activate

        ' Initialize AddIn members.
        g_inventorApplication = addInSiteObject.Application

        ' Connect to the user-interface events to handle a ribbon reset.
        m_uiEvents = g_inventorApplication.UserInterfaceEvents

    End Sub

    Public Sub Deactivate() Implements Inventor.ApplicationAddInServer.Deactivate

        ' Release objects.
        m_uiEvents = Nothing

        ' This field is shared, so any code reading g_inventorApplication after deactivation sees
        ' Nothing.
        g_inventorApplication = Nothing

        ' The old Marshal.FinalReleaseComObject() call is not needed with .NET.
    End Sub

    Public ReadOnly Property Automation() As Object Implements Inventor.ApplicationAddInServer.Automation
        Get
            Return Nothing
        End Get
    End Property

    Public Sub ExecuteCommand(commandID As Integer) Implements Inventor.ApplicationAddInServer.ExecuteCommand

    End Sub

#End Region

    ' Event handler for reset.
    Private Async Sub m_uiEvents_OnResetRibbonInterface(context As Inventor.NameValueMap) Handles m_uiEvents.OnResetRibbonInterface
        Dim summary As New ViewDrawingSummary
        ' As an Async Sub, the handler returns to Inventor at the first incomplete Await. An
        ' exception after that point goes to the synchronization context, not back to Inventor.
        Await summary.AddEditDrawing(context)

    End Sub

End Class
End Namespace
