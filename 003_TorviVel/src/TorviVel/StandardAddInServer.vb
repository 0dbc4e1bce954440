' Acts as the Inventor add-in entry point: when loaded, it adds a BRILELOR ribbon tab with one
' panel holding a Select Job and a Select Drawing button. Activate stores the Inventor application
' in the shared g_inventorApplication field and subscribes to user-interface events. The
' ribbon-reset handler then repeats the same tab-building steps, so the tab can be rebuilt after a
' reset. Both paths build the tab, panel and buttons only when the first ribbon has no tab whose
' internal name is BRILELOR. Deactivate clears both fields, then forces a garbage collection.
Imports System.Runtime.InteropServices
Imports Inventor

Namespace TorviVel
''' <summary>
''' The ProgId and GUID are the COM identity this class is registered and created under, so changing
''' either makes it a different add-in as far as COM is concerned.
''' </summary>
<ProgIdAttribute("TorviVel.StandardAddInServer"), GuidAttribute("5956dd9c-773c-43bc-b9d8-c2aa64bf26ad")>
Public Class StandardAddInServer
    Implements ApplicationAddInServer

    ' Inventor application object.
    Public Shared g_inventorApplication As Inventor.Application

    ''' <summary>
    ''' Declared WithEvents, so assigning it in Activate connects m_uiEvents_OnResetRibbonInterface
    ''' through its Handles clause.
    ''' </summary>
    Private WithEvents m_uiEvents As UserInterfaceEvents

#Region "ApplicationAddInServer Members"

    ''' <summary>
    ''' Inventor calls this on load; g_inventorApplication must be set first because every later
    ''' step, and the reset handler, reads it.
    ''' </summary>
    Public Sub Activate(ByVal addInSiteObject As ApplicationAddInSite, ByVal firstTime As Boolean) Implements ApplicationAddInServer.Activate

        ' Initialize AddIn members.
        g_inventorApplication = addInSiteObject.Application

        ' Connect to the user-interface events to handle a ribbon reset.

        m_uiEvents = g_inventorApplication.UserInterfaceManager.UserInterfaceEvents

        ' Get the path to the DLL.
        Dim pathDll As String = System.Reflection.Assembly.GetExecutingAssembly.Location()

        ' This section of code creates the button, places it on the ribbon and associates an event with it.
        ' First, get the User Interface Manager object.
        Dim userInterfaceMgr As UserInterfaceManager
        userInterfaceMgr = g_inventorApplication.UserInterfaceManager

        ' Next, get a reference to the ribbons.  We will add a new tab to the first in
        ' the collection; however, the new tab will be made visible in all ribbons.
        Dim ribbons As Ribbons
        ribbons = userInterfaceMgr.Ribbons
        Dim ribbon As Ribbon
        ' Inventor collections are indexed from 1, so ribbons(1) is the first ribbon; only its
        ' tabs are searched and only it receives the new tab.
        ribbon = ribbons(1)

        ' Check to see if the "BRILELOR" Tab exists.  
        Dim tabBRILELOR As RibbonTab
        Dim tabBRILELORFound As Boolean
        tabBRILELORFound = False

        Dim tab As RibbonTab
        ' The search compares InternalName, the first argument passed to RibbonTabs.Add below, and
        ' stops at the first match, so an existing BRILELOR tab is reused rather than duplicated.
        For Each tab In ribbon.RibbonTabs
            If tab.InternalName = "BRILELOR" Then
                tabBRILELORFound = True
                tabBRILELOR = tab
                Exit For
            End If
        Next

        ' When the tab already exists this whole block is skipped, so no panel or button
        ' definition is added, and a tab present without its buttons stays that way.
        If tabBRILELORFound = False Then
            ' Create the custom tab on the ribbon.
            tabBRILELOR = ribbon.RibbonTabs.Add("BRILELOR", "BRILELOR", "{3524f237-e7ee-4d2b-a29f-c36ac16af41d}", "", False)

            ' Get the first panel which is where we'll put the buttons.
            Dim panel As RibbonPanel
            panel = tabBRILELOR.RibbonPanels.Add("BRILELOR", "BRILELOR", "Custom BRILELOR", False)

            Dim selectJobButton As ControlDefinition
            ' Each icon path is the DLL's own location with ":Resources\addin\..." appended; for
            ' example, a DLL at C:\AddIns\Addin.dll gives
            ' C:\AddIns\Addin.dll:Resources\addin\brilelor_select48.ico, so the icons follow
            ' wherever the assembly was loaded from.
            selectJobButton = g_inventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition("Select Job", "Quaderel:cmdJobDetails", CommandTypesEnum.kQueryOnlyCmdType, "{d35214ea-fcd9-4b6c-bf24-04e8ce8c1343}", "Select a specific Job for the Active Inventor Document", "Select a specific Job for the Active Inventor Document", g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select48.ico", 0, 0), g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select32.ico", 0, 0))
            ' Passing True asks the panel to show this button with its large icon.
            panel.CommandControls.AddButton(selectJobButton, True)
            _selectJobButton = selectJobButton

            Dim getDrawingButton As ControlDefinition
            ' Built the same way as Select Job and with the same two icons; only the display name,
            ' internal name, client GUID and texts differ.
            getDrawingButton = g_inventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition("Select Drawing", "Quaderel:cmdSelectDrawing", CommandTypesEnum.kQueryOnlyCmdType, "{ef1f6ad1-0a8d-47ed-92a8-8f54a26f452d}", "Select a specific Drawing for the Active Inventor Document", "Select a specific Drawing for the Active Inventor Document", g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select48.ico", 0, 0), g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select32.ico", 0, 0))
            panel.CommandControls.AddButton(getDrawingButton, True)
            _getDrawingButton = getDrawingButton
        End If

    End Sub

    Public Sub Deactivate() Implements ApplicationAddInServer.Deactivate

        ' Release objects.
        g_inventorApplication = Nothing
        ' Setting the WithEvents field to Nothing also detaches the reset handler, so a ribbon
        ' reset after unload no longer runs it.
        m_uiEvents = Nothing

        ' Runs after both fields are cleared, so the COM wrappers they held are unreferenced and
        ' the collection can reclaim them; it then waits until their finalizers have run.
        GC.Collect()
        GC.WaitForPendingFinalizers()

    End Sub

    ''' <summary>
    ''' Left empty, so a numeric command ID passed by Inventor does nothing here.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal commandID As Integer) Implements ApplicationAddInServer.ExecuteCommand

        ' Note:this method is now obsolete, you should use the 
        ' ControlDefinition functionality for implementing commands.

    End Sub

    Public ReadOnly Property Automation() As Object Implements ApplicationAddInServer.Automation

        ' This property is provided to allow the AddIn to expose an API 
        ' of its own to other programs. Typically, this  would be done by
        ' implementing the AddIn's API interface in a class and returning 
        ' that class object through this property.

        Get
            ' A program reading this add-in's Automation property gets Nothing, so the add-in
            ' exposes no API object.
            Return Nothing
        End Get

    End Property

#End Region

#Region "User interface definition"

    Private WithEvents _selectJobButton As ButtonDefinition
    Private WithEvents _getDrawingButton As ButtonDefinition

    ''' <summary>
    ''' Both buttons open the drawing summary of the active document with its stored job and drawing.
    ''' </summary>
    Private Async Sub OpenDrawingSummary(Context As NameValueMap) Handles _selectJobButton.OnExecute, _getDrawingButton.OnExecute
        Dim summary As New ViewDrawingSummary()
        summary.Show()
        Await summary.FillData()
    End Sub
    ' Event handler for the user-interface events.

    Private Sub m_uiEvents_OnResetRibbonInterface(Context As NameValueMap) Handles m_uiEvents.OnResetRibbonInterface
        ' Get the path to the DLL.
        Dim pathDll As String = System.Reflection.Assembly.GetExecutingAssembly.Location()

        ' This section of code creates the button, places it on the ribbon and associates an event with it.
        ' First, get the User Interface Manager object.
        Dim userInterfaceMgr As UserInterfaceManager
        ' Runs when Inventor resets the ribbon and rebuilds the tab with the same names and GUIDs
        ' as Activate; it relies on Activate having already set g_inventorApplication.
        userInterfaceMgr = g_inventorApplication.UserInterfaceManager

        ' Next, get a reference to the ribbons.  We will add a new tab to the first in
        ' the collection; however, the new tab will be made visible in all ribbons.
        Dim ribbons As Ribbons
        ribbons = userInterfaceMgr.Ribbons
        Dim ribbon As Ribbon
        ribbon = ribbons(1)

        ' Check to see if the "BRILELOR" Tab exists.
        Dim tabBRILELOR As RibbonTab
        Dim tabBRILELORFound As Boolean
        tabBRILELORFound = False

        Dim tab As RibbonTab
        For Each tab In ribbon.RibbonTabs
            ' As in Activate, finding the tab skips all creation below, so after a reset that kept
            ' the tab nothing new is added.
            If tab.InternalName = "BRILELOR" Then
                tabBRILELOR = tab
                tabBRILELORFound = True
                Exit For
            End If
        Next

        If tabBRILELORFound = False Then
            ' Create the custom tab on the ribbon.
            tabBRILELOR = ribbon.RibbonTabs.Add("BRILELOR", "BRILELOR", "{3524f237-e7ee-4d2b-a29f-c36ac16af41d}", "", False)

            ' Get the first panel which is where we'll put the buttons.
            Dim panel As RibbonPanel
            panel = tabBRILELOR.RibbonPanels.Add("BRILELOR", "BRILELOR", "Custom BRILELOR", False)

            ' A reset removes the tab but keeps the button definitions made before it, and adding a
            ' definition whose internal name exists throws, so those definitions are reused.
            Dim selectJobButton As ControlDefinition
            selectJobButton = If(_selectJobButton, g_inventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition("Select Job", "Quaderel:cmdJobDetails", CommandTypesEnum.kQueryOnlyCmdType, "{d35214ea-fcd9-4b6c-bf24-04e8ce8c1343}", "Select a specific Job for the Active Inventor Document", "Select a specific Job for the Active Inventor Document", g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select48.ico", 0, 0), g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select32.ico", 0, 0)))
            panel.CommandControls.AddButton(selectJobButton, True)
            _selectJobButton = selectJobButton

            Dim getDrawingButton As ControlDefinition
            getDrawingButton = If(_getDrawingButton, g_inventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition("Select Drawing", "Quaderel:cmdSelectDrawing", CommandTypesEnum.kQueryOnlyCmdType, "{ef1f6ad1-0a8d-47ed-92a8-8f54a26f452d}", "Select a specific Drawing for the Active Inventor Document", "Select a specific Drawing for the Active Inventor Document", g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select48.ico", 0, 0), g_inventorApplication.FileOptions.GetIcon(pathDll & ":Resources\addin\brilelor_select32.ico", 0, 0)))
            panel.CommandControls.AddButton(getDrawingButton, True)
            _getDrawingButton = getDrawingButton
        End If

    End Sub
#End Region


End Class
End Namespace
