' Stand-in for the CAD host's API (namespace Inventor). The host itself can't run here: this holds
' only the types and members the add-in calls, and does the host's part of them in memory. The
' user interface parts (command definitions, ribbons, command bars) keep what they are given, and
' the host's reset actions raise the events an add-in listens to.
Namespace Inventor

    Public Enum DocumentTypeEnum
        kPartDocumentObject = 12290
        kAssemblyDocumentObject = 12291
        kDrawingDocumentObject = 12292
    End Enum

    Public Enum InterfaceStyleEnum
        kRibbonInterface
        kClassicInterface
    End Enum

    Public Enum CommandTypesEnum
        kFileOperationsCmdType
    End Enum

    Public Enum ButtonDisplayEnum
        kDisplayTextInLearningMode
    End Enum

    Public Enum CommandBarTypeEnum
        kRegularCommandBar
    End Enum

    Public Enum EventTimingEnum
        kBefore
        kAfter
    End Enum

    Public Enum HandlingCodeEnum
        kEventNotHandled
    End Enum

    Public Interface ApplicationAddInServer
        Sub Activate(ByVal AddInSiteObject As ApplicationAddInSite, ByVal FirstTime As Boolean)
        Sub Deactivate()
        Sub ExecuteCommand(ByVal CommandID As Integer)
        ReadOnly Property Automation() As Object
    End Interface

    Public Class ApplicationAddInSite
        Public Property Application As Application
    End Class

    ''' <summary>
    ''' The host application: the open documents, the library folders it was started with and its
    ''' user interface. Its main window is a plain empty form.
    ''' </summary>
    Public Class Application
        Public Property StatusBarText As String = ""
        Public ReadOnly Property ApplicationEvents As New ApplicationEvents
        Public ReadOnly Property CommandManager As New CommandManager
        Public ReadOnly Property TransientObjects As New TransientObjects
        Public ReadOnly Property ApplicationAddIns As New ApplicationAddIns
        Public ReadOnly Property UserInterfaceManager As UserInterfaceManager
        Public ReadOnly Property FileLocations As FileLocations
        Public ReadOnly Property Documents As New Documents
        Public ReadOnly Property MainFrame As New Form With {.Text = "CAD host stand-in"}

        Public Sub New(Optional ByVal LibraryFolders As String() = Nothing, Optional ByVal Style As InterfaceStyleEnum = InterfaceStyleEnum.kRibbonInterface)
            UserInterfaceManager = New UserInterfaceManager(Style)
            FileLocations = New FileLocations(If(LibraryFolders, New String() {}))
        End Sub

        Public ReadOnly Property ActiveDocument As Document
            Get
                Return Documents.Active
            End Get
        End Property

        ''' <summary>
        ''' Returns the same document as ActiveDocument in this stub; in the host,
        ''' ActiveEditDocument differs while a component is being edited in place inside an
        ''' assembly.
        ''' </summary>
        Public ReadOnly Property ActiveEditDocument As Document
            Get
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property ActiveView As View
            Get
                Return New View
            End Get
        End Property

        Public ReadOnly Property MainFrameHWND As IntPtr
            Get
                Return MainFrame.Handle
            End Get
        End Property
    End Class

    ''' <summary>The window of the active document. Nothing is drawn, so GoHome has nothing to do.</summary>
    Public Class View
        ''' <summary>
        ''' Empty in this stub; in the host, GoHome turns the view's camera to its home view.
        ''' </summary>
        Public Sub GoHome()
        End Sub
    End Class

    Public Class FileLocations
        Private ReadOnly Paths As String()

        Friend Sub New(ByVal Folders As String())
            Paths = Folders.Select(Function(f) Path.GetFullPath(f).TrimEnd("/"c, "\"c)).ToArray()
        End Sub

        ''' <summary>The library folders the host was started with; each is named by its folder's name.</summary>
        Public Sub Libraries(ByRef LibraryCount As Integer, ByRef LibraryNames As String(), ByRef LibraryPaths As String())
            LibraryCount = Paths.Length
            LibraryNames = Paths.Select(Function(p) Path.GetFileName(p)).ToArray()
            LibraryPaths = Paths.ToArray()
        End Sub
    End Class

    Public Class ApplicationEvents
        ''' <summary>
        ''' Nothing in this stub raises OnSaveDocument, so its handlers never run; the host raises
        ''' it before and after each save.
        ''' </summary>
        Public Event OnSaveDocument(ByVal DocumentObject As _Document, ByVal BeforeOrAfter As EventTimingEnum, ByVal Context As NameValueMap, ByRef HandlingCode As HandlingCodeEnum)
    End Class

    ''' <summary>A host collection whose items are found by internal name; Item throws for an unknown name.</summary>
    Public Class NamedItems(Of T)
        Implements IEnumerable
        Private ReadOnly Names As New List(Of String)
        Private ReadOnly Values As New List(Of T)

        ''' <summary>
        ''' Only internal names are accepted in this stub; the host's collections also take a
        ''' 1-based integer index.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal InternalName As String) As T
            Get
                Dim i = Names.IndexOf(InternalName)
                If i < 0 Then Throw New ArgumentException("The host has no item named " & InternalName)
                Return Values(i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Values.Count
            End Get
        End Property

        Friend Function Put(ByVal InternalName As String, ByVal Value As T) As T
            Names.Add(InternalName)
            Values.Add(Value)
            Return Value
        End Function

        Friend Sub Clear()
            Names.Clear()
            Values.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Values.GetEnumerator()
        End Function
    End Class

    Public Class ObjectsEnumerator
        Inherits List(Of Object)
    End Class

    Public Class CommandManager
        Public ReadOnly Property ControlDefinitions As New ControlDefinitions
        Public ReadOnly Property CommandCategories As New CommandCategories
    End Class

    Public Class ControlDefinitions
        Inherits NamedItems(Of ButtonDefinition)

        Public Function AddButtonDefinition(ByVal DisplayName As String, ByVal InternalName As String, ByVal Classification As CommandTypesEnum, ByVal ClientId As String, ByVal DescriptionText As String, ByVal ToolTipText As String, ByVal StandardIcon As Object, ByVal LargeIcon As Object, ByVal ButtonDisplay As ButtonDisplayEnum) As ButtonDefinition
            ' Icons, classification, client id, description and tooltip are dropped, and a
            ' repeated internal name is stored again, with Item finding the first; the host
            ' rejects a repeated internal name.
            Return Put(InternalName, New ButtonDefinition With {.DisplayName = DisplayName, .InternalName = InternalName})
        End Function
    End Class

    Public Class ButtonDefinition
        Public Property DisplayName As String
        Public Property InternalName As String

        Public Event OnExecute(ByVal Context As NameValueMap)

        ''' <summary>The user's click on any control of this definition.</summary>
        Public Sub Execute()
            RaiseEvent OnExecute(New NameValueMap)
        End Sub
    End Class

    Public Class CommandCategories
        Inherits NamedItems(Of CommandCategory)

        Public Function Add(ByVal DisplayName As String, ByVal InternalName As String, ByVal ClientId As String) As CommandCategory
            Return Put(InternalName, New CommandCategory)
        End Function
    End Class

    Public Class CommandCategory
        Inherits List(Of ButtonDefinition)
    End Class

    Public Class UserInterfaceManager
        Public ReadOnly Property InterfaceStyle As InterfaceStyleEnum
        Public ReadOnly Property UserInterfaceEvents As New UserInterfaceEvents
        Public ReadOnly Property Ribbons As New NamedItems(Of Ribbon)
        Public ReadOnly Property Environments As New NamedItems(Of Environment)
        Public ReadOnly Property CommandBars As New CommandBars

        Friend Sub New(ByVal Style As InterfaceStyleEnum)
            InterfaceStyle = Style
            Ribbons.Put("Assembly", New Ribbon("id_TabAssemble", "id_TabWeld"))
            Ribbons.Put("Part", New Ribbon("id_TabModel", "id_TabSheetMetal", "id_TabFlatPattern"))
            Environments.Put("AMxAssemblyEnvironment", New Environment)
        End Sub

        ''' <summary>The user resets the ribbon: the host drops the add-ins' panels and tells them.</summary>
        Public Sub ResetRibbonInterface()
            For Each r As Ribbon In Ribbons
                For Each t As RibbonTab In r.RibbonTabs
                    t.RibbonPanels.Clear()
                Next
            Next
            UserInterfaceEvents.RaiseResetRibbonInterface()
        End Sub

        ''' <summary>The user resets the command bars: the assembly panel bar loses its buttons.</summary>
        Public Sub ResetCommandBars()
            Dim bar = Environments.Item("AMxAssemblyEnvironment").PanelBar.DefaultCommandBar
            bar.Controls.Clear()
            UserInterfaceEvents.RaiseResetCommandBars(New ObjectsEnumerator From {bar})
        End Sub

        ''' <summary>The user resets the environments: the panel bar's list of command bars is emptied.</summary>
        Public Sub ResetEnvironments()
            Dim env = Environments.Item("AMxAssemblyEnvironment")
            env.PanelBar.CommandBarList.Clear()
            UserInterfaceEvents.RaiseResetEnvironments(New ObjectsEnumerator From {env})
        End Sub
    End Class

    Public Class UserInterfaceEvents
        Public Event OnResetCommandBars(ByVal CommandBars As ObjectsEnumerator, ByVal Context As NameValueMap)
        Public Event OnResetEnvironments(ByVal Environments As ObjectsEnumerator, ByVal Context As NameValueMap)
        Public Event OnResetRibbonInterface(ByVal Context As NameValueMap)

        Friend Sub RaiseResetCommandBars(ByVal Bars As ObjectsEnumerator)
            RaiseEvent OnResetCommandBars(Bars, New NameValueMap)
        End Sub

        Friend Sub RaiseResetEnvironments(ByVal Envs As ObjectsEnumerator)
            RaiseEvent OnResetEnvironments(Envs, New NameValueMap)
        End Sub

        Friend Sub RaiseResetRibbonInterface()
            RaiseEvent OnResetRibbonInterface(New NameValueMap)
        End Sub
    End Class

    Public Class Ribbon
        Public ReadOnly Property RibbonTabs As New NamedItems(Of RibbonTab)

        Friend Sub New(ByVal ParamArray Tabs As String())
            For Each t In Tabs
                RibbonTabs.Put(t, New RibbonTab)
            Next
        End Sub
    End Class

    Public Class RibbonTab
        Public ReadOnly Property RibbonPanels As New RibbonPanels
    End Class

    Public Class RibbonPanels
        Inherits NamedItems(Of RibbonPanel)

        Public Function Add(ByVal DisplayName As String, ByVal InternalName As String, ByVal ClientId As String, Optional ByVal TargetPanelInternalName As String = "", Optional ByVal InsertBeforeTargetPanel As Boolean = False) As RibbonPanel
            ' The target panel and insert position are ignored, so every panel is appended, where
            ' the host places it next to the target.
            Return Put(InternalName, New RibbonPanel With {.DisplayName = DisplayName})
        End Function
    End Class

    Public Class RibbonPanel
        Public Property DisplayName As String
        Public ReadOnly Property CommandControls As New CommandControls
    End Class

    Public Class CommandControls
        Inherits List(Of ButtonDefinition)

        Public Sub AddButton(ByVal ButtonDefinition As ButtonDefinition, Optional ByVal UseLargeIcon As Boolean = False, Optional ByVal ShowText As Boolean = True, Optional ByVal TargetControlInternalName As String = "", Optional ByVal InsertBeforeTargetControl As Boolean = False)
            ' Only the definition is kept: icon size, text display and target control are ignored,
            ' so buttons are appended in call order.
            Add(ButtonDefinition)
        End Sub
    End Class

    Public Class Environment
        Public ReadOnly Property PanelBar As New PanelBarObject
        Public ReadOnly Property DefaultMenuBar As New CommandBar

        Friend Sub New()
            Dim fileMenu As New CommandBar
            For Each cmd In {"AppFileNewCmd", "AppFileOpenCmd", "AppFileSaveCmd", "AppFileCloseCmd", "AppFileExitCmd"}
                fileMenu.Controls.Add(New CommandBarControl With {.InternalName = cmd, .Parent = fileMenu.Controls})
            Next
            DefaultMenuBar.Controls.Add(New CommandBarControl With {.InternalName = "AssemblyFileMenu", .CommandBar = fileMenu, .Parent = DefaultMenuBar.Controls})
        End Sub
    End Class

    Public Class PanelBarObject
        Public ReadOnly Property DefaultCommandBar As New CommandBar
        Public ReadOnly Property CommandBarList As New List(Of CommandBar)
    End Class

    Public Class CommandBars
        Inherits NamedItems(Of CommandBar)

        Public Function Add(ByVal DisplayName As String, ByVal InternalName As String, Optional ByVal BarType As CommandBarTypeEnum = CommandBarTypeEnum.kRegularCommandBar, Optional ByVal ClientId As String = "") As CommandBar
            Return Put(InternalName, New CommandBar With {.InternalName = InternalName})
        End Function
    End Class

    Public Class CommandBar
        Public Property InternalName As String
        Public Property Visible As Boolean
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

    Public Class CommandBarControls
        Inherits List(Of CommandBarControl)

        Default Public Overloads ReadOnly Property Item(ByVal InternalName As String) As CommandBarControl
            Get
                ' An unknown name gives Nothing here, through Find, unlike the host, which raises
                ' an error.
                Return Find(Function(c) c.InternalName = InternalName)
            End Get
        End Property

        ''' <summary>Inserts before the control at the 1-based index Before; 0 or less puts it first.</summary>
        Public Function AddButton(ByVal ButtonDefinition As ButtonDefinition, Optional ByVal Before As Integer = 0) As CommandBarControl
            Dim control As New CommandBarControl With {.InternalName = ButtonDefinition.InternalName, .ControlDefinition = ButtonDefinition, .Parent = Me}
            ' With Before omitted this stub puts the control first, whereas the host adds it at
            ' the end; Before 3 inserts at list position 2, ahead of the control whose Index was
            ' 3.
            Insert(Math.Min(Math.Max(Before - 1, 0), Count), control)
            Return control
        End Function
    End Class

    Public Class CommandBarControl
        Public Property InternalName As String
        Public Property ControlDefinition As ButtonDefinition
        Public Property CommandBar As CommandBar
        Friend Property Parent As CommandBarControls

        Public ReadOnly Property Index As Integer
            Get
                Return Parent.IndexOf(Me) + 1
            End Get
        End Property
    End Class

End Namespace
