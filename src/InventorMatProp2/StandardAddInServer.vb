Imports Inventor
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Diagnostics

Namespace InventorMatProp2
''' <summary>
''' Add-in server object used by Inventor.
''' </summary>
<GuidAttribute("a1c8873c-e4a4-4cf6-b20c-f6d8c4cb0cd8"), _
 ProgId("InventorMatProp2.StandardAddInServer")> _
Public Class StandardAddInServer
    Implements Inventor.ApplicationAddInServer


    ''' <summary>
    ''' Wraps Inventor's main window handle so a Windows Forms dialog can be shown with Inventor as
    ''' its owner and stay modal to it.
    ''' </summary>
    Public Class WindowWrapper
        Implements System.Windows.Forms.IWin32Window

        Public Sub New(ByVal handle As IntPtr)
            _hwnd = handle
        End Sub
        Private _hwnd As IntPtr

        Public ReadOnly Property Handle() As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle
            Get
                Return _hwnd
            End Get
        End Property

    End Class

    ' Inventor application object.
    Public Shared IV As Inventor.Application
    Private WithEvents m_MatPropSheetMetalButtonDef As Inventor.ButtonDefinition
    Private WithEvents m_MatPropSettingsButtonDef As Inventor.ButtonDefinition

    Private WithEvents m_appEvents As Inventor.ApplicationEvents
    Private WithEvents m_userInterfaceEvents As Inventor.UserInterfaceEvents

    Private m_ClientID As String

    Public Sub Activate(ByVal addInSiteObject As Inventor.ApplicationAddInSite, ByVal firstTime As Boolean) Implements Inventor.ApplicationAddInServer.Activate

        ' Save a reference to the application object.
        IV = addInSiteObject.Application

        ' Retrieve these events at the application
        '  level so we know about every document that's open
        '  not just a specific document that is of interest.
        m_appEvents = IV.ApplicationEvents

        ' The client ID is this class's GUID in braces. It ties the button, category, panels and
        ' command bars to this add-in, so it must match the CLSID written by Register.
        m_ClientID = AddInGuid(GetType(StandardAddInServer))

        Dim matPropCategory As CommandCategory
        Dim controlDefs As ControlDefinitions
        Dim iconSize As Integer
        Dim largeIcon, smallIcon As stdole.IPictureDisp

        Dim userInterfaceMgr As UserInterfaceManager
        userInterfaceMgr = IV.UserInterfaceManager

        'Ribbon uses larger icons than the classic interface
        If userInterfaceMgr.InterfaceStyle = InterfaceStyleEnum.kRibbonInterface Then
            ' Ribbon buttons use the large icon at 32 pixels; the classic interface uses 24.
            iconSize = 32
        Else
            iconSize = 24
        End If

        controlDefs = IV.CommandManager.ControlDefinitions

        ' The small icon is always 16x16. Only the large icon follows the interface style.
        smallIcon = Microsoft.VisualBasic.Compatibility.VB6.IconToIPicture(New System.Drawing.Icon(My.Resources.MatPropSheetMetal, 16, 16))
        largeIcon = Microsoft.VisualBasic.Compatibility.VB6.IconToIPicture(New System.Drawing.Icon(My.Resources.MatPropSheetMetal, iconSize, iconSize))

        ' This must be assigned before any panel or command bar adds it. Because the field is
        ' WithEvents, clicks reach the OnExecute handler below.
        m_MatPropSheetMetalButtonDef = controlDefs.AddButtonDefinition("DXF Export", "Export Flat Pattern to DXF/DWG or STEP", CommandTypesEnum.kFileOperationsCmdType, m_ClientID, "", "", smallIcon, largeIcon, ButtonDisplayEnum.kDisplayTextInLearningMode)

        ' The Settings entry of the classic File menu, with the same client ID.
        smallIcon = Microsoft.VisualBasic.Compatibility.VB6.IconToIPicture(New System.Drawing.Icon(My.Resources.MatPropLibrarySettings, 16, 16))
        largeIcon = Microsoft.VisualBasic.Compatibility.VB6.IconToIPicture(New System.Drawing.Icon(My.Resources.MatPropLibrarySettings, iconSize, iconSize))
        m_MatPropSettingsButtonDef = controlDefs.AddButtonDefinition("Settings", "MatProp Settings", CommandTypesEnum.kFileOperationsCmdType, m_ClientID, "", "Sheet Metal Export settings", smallIcon, largeIcon, ButtonDisplayEnum.kDisplayTextInLearningMode)

        matPropCategory = IV.CommandManager.CommandCategories.Add("MatProp", "ValreRiaCategory", m_ClientID)
        matPropCategory.Add(m_MatPropSheetMetalButtonDef)

        ' Panels, toolbars and buttons are only built when firstTime is True. On later loads this
        ' method adds none of them.
        If firstTime = True Then

            If userInterfaceMgr.InterfaceStyle = InterfaceStyleEnum.kRibbonInterface Then
                CreateOrUpdateRibbonInterface()
            ElseIf userInterfaceMgr.InterfaceStyle = InterfaceStyleEnum.kClassicInterface Then
                CreateClassicInterface()
            End If
        End If

        ' Hooked after the interface is built. The reset handlers below put the button back when
        ' the user resets the ribbon, command bars or environments.
        m_userInterfaceEvents = userInterfaceMgr.UserInterfaceEvents 'So we can adapt as the user changes Classic<->Ribbon preference

    End Sub

    ''' <summary>
    ''' Runs on first load and again after a ribbon reset. Every panel uses the internal name
    ''' "RibbonUIMatPropPanel" on its own tab.
    ''' </summary>
    Private Sub CreateOrUpdateRibbonInterface()
        Dim asmMiscPanel As RibbonPanel
        Dim assemblyTab As RibbonTab

        'Get the Assembly Ribbon
        Dim asmRibbon As Ribbon
        asmRibbon = IV.UserInterfaceManager.Ribbons.Item("Assembly")

        Dim flatPatternPanel As RibbonPanel
        Dim partFlatPatternTab, partModelTab As RibbonTab
        Dim prtMiscPanel As RibbonPanel

        'Get the Part Ribbon and Tabs 
        Dim partRibbon As Inventor.Ribbon
        partRibbon = IV.UserInterfaceManager.Ribbons.Item("Part")

        assemblyTab = asmRibbon.RibbonTabs.Item("id_TabAssemble")

        Dim sheetMetalPanel As RibbonPanel
        Dim partSheetMetalTab As RibbonTab
        Dim weldPanel As RibbonPanel

        Dim weldTab As RibbonTab
        weldTab = asmRibbon.RibbonTabs.Item("id_TabWeld")

        partModelTab = partRibbon.RibbonTabs.Item("id_TabModel")
        partSheetMetalTab = partRibbon.RibbonTabs.Item("id_TabSheetMetal")
        partFlatPatternTab = partRibbon.RibbonTabs.Item("id_TabFlatPattern")  'Sheet Metal Flat pattern mode 

        'Add panels to the ribbons to sit our buttons in
        asmMiscPanel = assemblyTab.RibbonPanels.Add("MatProp", "RibbonUIMatPropPanel", m_ClientID, "", False)
        weldPanel = weldTab.RibbonPanels.Add("MatProp", "RibbonUIMatPropPanel", m_ClientID, "", False)
        prtMiscPanel = partModelTab.RibbonPanels.Add("MatProp", "RibbonUIMatPropPanel", m_ClientID, "", False)
        sheetMetalPanel = partSheetMetalTab.RibbonPanels.Add("MatProp", "RibbonUIMatPropPanel", m_ClientID, "", False)
        flatPatternPanel = partFlatPatternTab.RibbonPanels.Add("MatProp", "RibbonUIMatPropPanel", m_ClientID, "", False)

        ' The same button definition sits on several panels, so every copy runs the same click
        ' handler. True, True asks for the large icon with its text shown.
        asmMiscPanel.CommandControls.AddButton(m_MatPropSheetMetalButtonDef, True, True, "", False)
        weldPanel.CommandControls.AddButton(m_MatPropSheetMetalButtonDef, True, True, "", False)
        prtMiscPanel.CommandControls.AddButton(m_MatPropSheetMetalButtonDef, True, True, "", False)
        sheetMetalPanel.CommandControls.AddButton(m_MatPropSheetMetalButtonDef, True, True, "", False)
        flatPatternPanel.CommandControls.AddButton(m_MatPropSheetMetalButtonDef, True, True, "", False)

    End Sub

    Private Sub CreateClassicInterface()
        Dim newCommandBar As CommandBar
        Dim uiMgr As UserInterfaceManager
        uiMgr = IV.UserInterfaceManager

        'Get this from each environment and add to each commandbar
        Dim asmEnv As Inventor.Environment
        asmEnv = uiMgr.Environments.Item("AMxAssemblyEnvironment")

        'Add button to panelbar
        Dim asmPanelBar As CommandBar
        asmPanelBar = DirectCast(asmEnv.PanelBar, PanelBarObject).DefaultCommandBar 'Get its Panelbar
        ' Index 0 puts the button at the left end of the assembly panel bar.
        asmPanelBar.Controls.AddButton(m_MatPropSheetMetalButtonDef, 0) '0 = leftmost...because only one button

        'Add button to File-> projects
        'Get the appropriate File menu from the Assembly Environment
        Dim iasmFileMenu As CommandBar
        iasmFileMenu = asmEnv.DefaultMenuBar.Controls.Item("AssemblyFileMenu").CommandBar
        ' The position is one past the Close command. For example, if Close is at index 5, the new
        ' entry goes at 6.
        iasmFileMenu.Controls.AddButton(m_MatPropSettingsButtonDef, iasmFileMenu.Controls.Item("AppFileCloseCmd").Index + 1)


        ' Add toolbar (primarily for testing purposes)
        'Get a handle to the custom commandbar
        newCommandBar = Nothing
        ' Item throws when the bar does not exist. The empty Catch leaves newCommandBar as
        ' Nothing, so it is created below.
        Try
            newCommandBar = uiMgr.CommandBars.Item("MatProp Regular") 'See if command bar exists, if so nab it to add buttons (this'll be rare)
        Catch e As Exception
        End Try


        If newCommandBar Is Nothing Then
            newCommandBar = uiMgr.CommandBars.Add("MatProp Classic", "MatProp Regular",
                                                      CommandBarTypeEnum.kRegularCommandBar, m_ClientID)
        End If

        newCommandBar.Visible = True 'Make it show up
        DirectCast(asmEnv.PanelBar, PanelBarObject).CommandBarList.Add(newCommandBar) 'on panel bar

    End Sub

    ''' <summary>
    ''' FinalReleaseComObject drops every runtime reference to each object at once. The fields must
    ''' not be used after this.
    ''' </summary>
    Public Sub Deactivate() Implements Inventor.ApplicationAddInServer.Deactivate

        ' Release objects.
        Marshal.FinalReleaseComObject(m_MatPropSheetMetalButtonDef)
        m_MatPropSheetMetalButtonDef = Nothing

        ' The event objects are unhooked (set to Nothing) before they are released.
        Dim appEvents As Inventor.ApplicationEvents = m_appEvents
        Dim userInterfaceEvents As Inventor.UserInterfaceEvents = m_userInterfaceEvents
        m_appEvents = Nothing
        m_userInterfaceEvents = Nothing
        Marshal.FinalReleaseComObject(appEvents)
        Marshal.FinalReleaseComObject(userInterfaceEvents)

        Marshal.FinalReleaseComObject(IV)

        ' This does get called when Inventor closes.
        GC.WaitForPendingFinalizers()
        ' Finalizers run before the collection so that wrappers still waiting on them are released
        ' too.
        GC.Collect()

    End Sub

    Public ReadOnly Property Automation() As Object Implements Inventor.ApplicationAddInServer.Automation
        Get
            ' This property is provided to allow the AddIn to expose an API 
            ' of its own to other programs. Typically, this  would be done by
            ' implementing the AddIn's API interface in a class and returning 
            ' that class object through this property.

            Return Nothing
        End Get
    End Property

    Public Sub ExecuteCommand(ByVal commandID As Integer) Implements ApplicationAddInServer.ExecuteCommand
        ' Note:this method is now obsolete, you should use the 
        ' ControlDefinition functionality for implementing commands.
    End Sub

    ' Registers the add-in.
    <ComRegisterFunction()> _
    Public Shared Sub Register(ByVal t As Type)

        ' Add the addin registry entry.
        Dim RootKey As RegistryKey = Registry.ClassesRoot
        Dim subKey As RegistryKey
        subKey = Nothing
        Dim subSubKey As RegistryKey = Nothing
        Try
            ' Writes under HKEY_CLASSES_ROOT\CLSID\{guid}, using the same braced GUID as the
            ' client ID.
            subKey = RootKey.CreateSubKey("CLSID\" + AddInGuid(t))
            subKey.SetValue(Nothing, "InventorMatProp")

            ' Only the key's existence matters here. It is closed at once, and the variable is
            ' reused for Settings.
            subSubKey = subKey.CreateSubKey("Implemented Categories\{39AD2B5C-7A29-11D6-8E0A-0010B541CAA8}")
            subSubKey.Close()

            subSubKey = subKey.CreateSubKey("Settings")
            subSubKey.SetValue("AddInType", "Standard")

            ' Settings
            subSubKey.SetValue("LoadOnStartUp", "1")
            subSubKey.SetValue("SupportedSoftwareVersionGreaterThan", "13..")
            ' Passed as an Integer, so it is stored as a DWORD, unlike the string values above.
            subSubKey.SetValue("Version", 0)
            subSubKey.Close()

            subSubKey = subKey.CreateSubKey("Description")
            subSubKey.SetValue(Nothing, "Properties, Material, Color and Project manager")

        Catch e As Exception
            ' A failure at any step raises an assertion and skips the remaining keys. The Finally
            ' block still closes whatever was opened.
            Trace.Assert(False)
        Finally
            If Not subSubKey Is Nothing Then
                subSubKey.Close()
            End If
            If Not subKey Is Nothing Then
                subKey.Close()
            End If
            If Not RootKey Is Nothing Then
                RootKey.Close()
            End If
        End Try

    End Sub

    ' Unregisters the add-in.
    <ComUnregisterFunction()> _
    Public Shared Sub Unregister(ByVal t As Type)

        ' Delete the add-in registry entry.
        Dim RootKey As RegistryKey = Registry.ClassesRoot
        Dim subKey As RegistryKey = Nothing
        Try
            RootKey = Registry.ClassesRoot
            ' OpenSubKey returns Nothing when the key is absent. SetValue then throws, and the
            ' empty Catch absorbs it.
            subKey = RootKey.OpenSubKey("CLSID\" + AddInGuid(t), True)
            ' The default value is cleared, but the CLSID key itself is kept. Only the subkeys
            ' below are deleted.
            subKey.SetValue(Nothing, "")

            ' DeleteSubKeyTree throws if a key is missing. The deletions stop there, and the
            ' exception is swallowed.
            subKey.DeleteSubKeyTree("Implemented Categories\{39AD2B5C-7A29-11D6-8E0A-0010B541CAA8}")
            subKey.DeleteSubKeyTree("Settings")
            subKey.DeleteSubKeyTree("Description")
        Catch
        Finally
            If Not subKey Is Nothing Then
                subKey.Close()
            End If
            If Not RootKey Is Nothing Then
                RootKey.Close()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Returns the GuidAttribute value in braces, e.g. "a1c8873c-e4a4-4cf6-b20c-f6d8c4cb0cd8"
    ''' becomes "{a1c8873c-e4a4-4cf6-b20c-f6d8c4cb0cd8}". If the type has no GuidAttribute, indexing
    ''' the array throws, and the exception still reaches the caller.
    ''' </summary>
    Public Shared ReadOnly Property AddInGuid(ByVal t As Type) As String
        Get
            Dim id As String = ""
            Try
                Dim customAttributes As Object() = t.GetCustomAttributes(GetType(GuidAttribute), False)
                Dim guidAttribute As GuidAttribute = CType(customAttributes(0), GuidAttribute)
                id = "{" + guidAttribute.Value.ToString + "}"
            Finally
                AddInGuid = id
            End Try
        End Get
    End Property

    'Click on Button
    Private Sub m_MatPropSheetMetalButtonDef_OnExecute(ByVal Context As Inventor.NameValueMap) Handles m_MatPropSheetMetalButtonDef.OnExecute

        ' A new form is created on each click. ShowDialog blocks until it closes; the form is then
        ' disposed.
        Dim oForm As New SheetMetal()
        oForm.ShowDialog(New WindowWrapper(IV.MainFrameHWND))
        oForm.Dispose()
    End Sub


    'Click on the classic Settings entry: the same dialog as the Settings menu item of SheetMetal
    Private Sub m_MatPropSettingsButtonDef_OnExecute(ByVal Context As Inventor.NameValueMap) Handles m_MatPropSettingsButtonDef.OnExecute
        Dim MatPropSettings As MatPropSettings = New MatPropSettings()
        MatPropSettings.Width = 508
        MatPropSettings.Height = 396
        MatPropSettings.ShowDialog()
    End Sub

    Private Sub m_appEvents_OnSaveDocument(ByVal DocumentObject As Inventor._Document, ByVal BeforeOrAfter As Inventor.EventTimingEnum, ByVal Context As Inventor.NameValueMap, ByRef HandlingCode As Inventor.HandlingCodeEnum) Handles m_appEvents.OnSaveDocument
    End Sub

    Private Sub m_userInterfaceEvents_OnResetCommandBars(ByVal CommandBars As Inventor.ObjectsEnumerator, ByVal Context As Inventor.NameValueMap) Handles m_userInterfaceEvents.OnResetCommandBars
        'On reset command bar -> toolbar -> need to add button again
        Dim uiMgr As UserInterfaceManager
        uiMgr = IV.UserInterfaceManager

        Dim asmEnv As Inventor.Environment
        asmEnv = uiMgr.Environments.Item("AMxAssemblyEnvironment")

        Dim commandbar As Inventor.CommandBar
        For Each commandbar In CommandBars
            'Add button to command bar
            If commandbar Is DirectCast(asmEnv.PanelBar, PanelBarObject).DefaultCommandBar Then
                commandbar.Controls.AddButton(m_MatPropSheetMetalButtonDef, 0)
            End If
        Next
    End Sub

    Private Sub m_userInterfaceEvents_OnResetEnvironments(ByVal Environments As Inventor.ObjectsEnumerator, ByVal Context As Inventor.NameValueMap) Handles m_userInterfaceEvents.OnResetEnvironments
        'On reset environment for classic toolbar
        Dim uiManager As UserInterfaceManager
        uiManager = IV.UserInterfaceManager

        'Get this from each environment and add to each commandbar
        Dim asmEnv As Inventor.Environment
        asmEnv = uiManager.Environments.Item("AMxAssemblyEnvironment")

        Dim selectCommandBar As Inventor.CommandBar
        ' Item throws when the bar is missing, so the Catch creates it instead.
        Try
            selectCommandBar = uiManager.CommandBars.Item("MatProp Regular")
        Catch ex As Exception
            selectCommandBar = uiManager.CommandBars.Add("MatProp Classic", "MatProp Regular",
                                                         CommandBarTypeEnum.kRegularCommandBar, m_ClientID)
        End Try

        DirectCast(asmEnv.PanelBar, PanelBarObject).CommandBarList.Add(selectCommandBar)
    End Sub

    Private Sub m_userInterfaceEvents_OnResetRibbonInterface(ByVal Context As Inventor.NameValueMap) Handles m_userInterfaceEvents.OnResetRibbonInterface

        ' A ribbon reset removes the custom panels, so they are rebuilt here.
        CreateOrUpdateRibbonInterface()

    End Sub

End Class
End Namespace
