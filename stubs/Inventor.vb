' Stand-in of Autodesk Inventor's API for running the add-in outside Inventor; it is not Inventor.
' Only the members that the add-in calls are here: the application, its ribbon and buttons, and an
' assembly document read from a small text file (see Document.vb). Collections count from 1.
Imports System.IO

Namespace Inventor

    Public Enum CommandTypesEnum
        kShapeEditCmdType = 1
        kQueryOnlyCmdType = 2
    End Enum

    Public Interface ApplicationAddInServer
        Sub Activate(addInSiteObject As ApplicationAddInSite, firstTime As Boolean)
        Sub Deactivate()
        Sub ExecuteCommand(commandID As Integer)
        ReadOnly Property Automation As Object
    End Interface

    Public Class ApplicationAddInSite
        Public Sub New(app As Application)
            Me.Application = app
        End Sub
        Public ReadOnly Property Application As Application
    End Class

    Public Class Application
        Public Sub New(documentFile As String)
            ActiveDocument = New AssemblyDocument(documentFile)
        End Sub
        Public ReadOnly Property ActiveDocument As Document
        Public ReadOnly Property UserInterfaceManager As New UserInterfaceManager
        Public ReadOnly Property CommandManager As New CommandManager
        Public ReadOnly Property FileOptions As New FileOptions
        Public ReadOnly Property UserInterfaceEvents As UserInterfaceEvents
            Get
                Return UserInterfaceManager.UserInterfaceEvents
            End Get
        End Property
    End Class

    Public Class FileOptions
        ''' <summary>
        ''' The stand-in draws no icons, so buttons get none.
        ''' </summary>
        Public Function GetIcon(path As String, width As Integer, height As Integer) As Object
            Return Nothing
        End Function
    End Class

    Public Class NameValueMap
        Inherits Dictionary(Of String, Object)
    End Class

    Public Class UserInterfaceManager
        Public ReadOnly Property Ribbons As New Ribbons
        Public ReadOnly Property UserInterfaceEvents As New UserInterfaceEvents With {.Ribbons = Ribbons}
    End Class

    Public Class UserInterfaceEvents
        Friend Ribbons As Ribbons
        Public Event OnResetRibbonInterface(Context As NameValueMap)
        ''' <summary>
        ''' Resets the ribbons as Inventor does: the add-ins' tabs are gone, their button definitions stay.
        ''' </summary>
        Public Sub ResetRibbonInterface()
            For Each ribbon As Ribbon In Ribbons
                ribbon.RibbonTabs.Clear()
            Next
            RaiseEvent OnResetRibbonInterface(New NameValueMap)
        End Sub
    End Class

    ''' <summary>
    ''' A list counted from 1, as Inventor's collections are.
    ''' </summary>
    Public Class Items(Of T)
        Implements IEnumerable
        Protected ReadOnly List As New List(Of T)
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
        Friend Function Added(value As T) As T
            List.Add(value)
            Return value
        End Function
        Friend Sub Clear()
            List.Clear()
        End Sub
    End Class

    Public Class Ribbons
        Inherits Items(Of Ribbon)
        Public Sub New()
            Added(New Ribbon)
        End Sub
    End Class

    Public Class Ribbon
        Public ReadOnly Property RibbonTabs As New RibbonTabs
    End Class

    Public Class RibbonTabs
        Inherits Items(Of RibbonTab)
        ''' <summary>
        ''' In this stub clientId, targetTab and contextual are ignored and the tab is always
        ''' appended last, unlike Inventor, which uses targetTab to place the new tab beside an
        ''' existing one.
        ''' </summary>
        Public Function Add(displayName As String, internalName As String, clientId As String, Optional targetTab As String = "", Optional contextual As Boolean = False) As RibbonTab
            Return Added(New RibbonTab With {.DisplayName = displayName, .InternalName = internalName})
        End Function
    End Class

    Public Class RibbonTab
        Public Property DisplayName As String
        Public Property InternalName As String
        Public ReadOnly Property RibbonPanels As New RibbonPanels
    End Class

    Public Class RibbonPanels
        Inherits Items(Of RibbonPanel)
        Public Function Add(displayName As String, internalName As String, clientId As String, Optional targetPanel As Object = Nothing) As RibbonPanel
            Return Added(New RibbonPanel With {.DisplayName = displayName, .InternalName = internalName})
        End Function
    End Class

    Public Class RibbonPanel
        Public Property DisplayName As String
        Public Property InternalName As String
        Public ReadOnly Property CommandControls As New CommandControls
    End Class

    Public Class CommandControls
        Inherits Items(Of CommandControl)
        Public Function AddButton(def As ControlDefinition, Optional useLargeIcon As Boolean = False) As CommandControl
            Return Added(New CommandControl With {.ControlDefinition = def})
        End Function
    End Class

    Public Class CommandControl
        Public Property ControlDefinition As ControlDefinition
    End Class

    Public Class CommandManager
        Public ReadOnly Property ControlDefinitions As New ControlDefinitions
    End Class

    Public Class ControlDefinitions
        Inherits Items(Of ControlDefinition)
        ''' <summary>
        ''' An internal name that is already defined throws, as in Inventor.
        ''' </summary>
        Public Function AddButtonDefinition(displayName As String, internalName As String, classification As CommandTypesEnum, clientId As String, descriptionText As String, toolTipText As String, Optional standardIcon As Object = Nothing, Optional largeIcon As Object = Nothing) As ButtonDefinition
            ' In this stub classification, clientId, toolTipText and both icons are dropped and
            ' cannot be read back, unlike Inventor, which keeps them on the definition and shows
            ' the tooltip and icons on the button.
            If List.Any(Function(d) d.InternalName = internalName) Then Throw New ArgumentException("The control definition " & internalName & " already exists")
            Return Added(New ButtonDefinition With {.DisplayName = displayName, .InternalName = internalName, .DescriptionText = descriptionText})
        End Function
    End Class

    Public Class ControlDefinition
        Public Property DisplayName As String
        Public Property InternalName As String
        Public Property DescriptionText As String
    End Class

    Public Class ButtonDefinition
        Inherits ControlDefinition
        Public Event OnExecute(Context As NameValueMap)
        ''' <summary>
        ''' Runs the button as a click on it in the ribbon does.
        ''' </summary>
        Public Sub Execute()
            RaiseEvent OnExecute(New NameValueMap)
        End Sub
    End Class

End Namespace
