Imports Microsoft.Win32
Imports Inventor

''' <summary>The add-in in its host: registration, the buttons and panels Activate builds, and the reset handlers.</summary>
Public Class AddInTests
    ''' <summary>
    ''' The add-in's CLSID key under HKEY_CLASSES_ROOT, read back after Register and again after
    ''' Unregister.
    ''' </summary>
    Private Const Key = "CLSID\{a1c8873c-e4a4-4cf6-b20c-f6d8c4cb0cd8}"

    <Fact>
    Public Sub RegisterWritesTheAddInKeysAndUnregisterRemovesThem()
        Dim server = GetType(Global.InventorMatProp2.InventorMatProp2.StandardAddInServer)
        Global.InventorMatProp2.InventorMatProp2.StandardAddInServer.Register(server)
        Using k = Registry.ClassesRoot.OpenSubKey(Key)
            Assert.Equal("InventorMatProp", k.GetValue(Nothing))
            Assert.NotNull(k.OpenSubKey("Implemented Categories\{39AD2B5C-7A29-11D6-8E0A-0010B541CAA8}"))
            Dim settings = k.OpenSubKey("Settings")
            Assert.Equal({"Standard", "1", "13.."}, {settings.GetValue("AddInType"), settings.GetValue("LoadOnStartUp"), settings.GetValue("SupportedSoftwareVersionGreaterThan")})
            ' Version is compared with the integer 0, so it must be stored as a number; a string
            ' "0" would not be equal.
            Assert.Equal(0, settings.GetValue("Version"))
            Assert.Equal("Properties, Material, Color and Project manager", k.OpenSubKey("Description").GetValue(Nothing))
        End Using
        Global.InventorMatProp2.InventorMatProp2.StandardAddInServer.Unregister(server)
        Using k = Registry.ClassesRoot.OpenSubKey(Key)
            ' Unregister leaves the CLSID key itself in place with an empty default value, and
            ' only its subkeys are expected to be gone.
            Assert.Equal("", k.GetValue(Nothing))
            Assert.Null(k.OpenSubKey("Implemented Categories\{39AD2B5C-7A29-11D6-8E0A-0010B541CAA8}"))
            Assert.Null(k.OpenSubKey("Settings"))
            Assert.Null(k.OpenSubKey("Description"))
        End Using
    End Sub

    Private Shared Function Panel(ByVal Host As Inventor.Application, ByVal RibbonName As String, ByVal Tab As String) As RibbonPanel
        ' SingleOrDefault gives Nothing for a tab without panels and throws for a tab with more
        ' than one, so each caller sees at most one panel per tab.
        Return Host.UserInterfaceManager.Ribbons.Item(RibbonName).RibbonTabs.Item(Tab).RibbonPanels.Cast(Of RibbonPanel)().SingleOrDefault()
    End Function

    <Fact>
    Public Sub ActivateInTheRibbonAddsTheButtonToTheMatPropPanels()
        Dim s As New Session("Frame.iam")
        Dim button = s.Host.CommandManager.ControlDefinitions.Item("Export Flat Pattern to DXF/DWG or STEP")
        Assert.Equal("DXF Export", button.DisplayName)
        Assert.Contains(button, s.Host.CommandManager.CommandCategories.Item("ValreRiaCategory"))
        ' Each entry pairs a ribbon with one of its tabs, split at the slash; all five tabs must
        ' carry exactly one MatProp panel holding a single button.
        For Each place In {"Assembly/id_TabAssemble", "Assembly/id_TabWeld", "Part/id_TabModel", "Part/id_TabSheetMetal", "Part/id_TabFlatPattern"}
            Dim p = Panel(s.Host, place.Split("/"c)(0), place.Split("/"c)(1))
            Assert.Equal("MatProp", p.DisplayName)
            Assert.Equal(1, p.CommandControls.Count)
        Next

        ' A fresh host activated with FirstTime False must end up with no ribbon panel, so the
        ' add-in is expected to build its panels only on a first-time activation.
        Dim again As New Inventor.Application
        Dim later As New Global.InventorMatProp2.InventorMatProp2.StandardAddInServer
        later.Activate(New ApplicationAddInSite With {.Application = again}, False)
        Assert.Null(Panel(again, "Assembly", "id_TabAssemble"))
    End Sub

    <Fact>
    Public Sub ActivateInTheClassicInterfaceFillsPanelBarMenuAndCommandBar()
        Dim s As New Session("Frame.iam", InterfaceStyleEnum.kClassicInterface)
        Dim env = s.Host.UserInterfaceManager.Environments.Item("AMxAssemblyEnvironment")
        Assert.Equal("Export Flat Pattern to DXF/DWG or STEP", env.PanelBar.DefaultCommandBar.Controls(0).InternalName)
        Dim fileMenu = env.DefaultMenuBar.Controls.Item("AssemblyFileMenu").CommandBar
        ' Index is 1-based but the list is 0-based, so this reads the control right after Close:
        ' the file menu starts as New, Open, Save, Close, Exit, and Close keeps Index 4 only if
        ' the settings entry went in after it, making Controls(4), the fifth item, the settings
        ' entry and pushing Exit to sixth.
        Assert.Equal("MatProp Settings", fileMenu.Controls(fileMenu.Controls.Item("AppFileCloseCmd").Index).InternalName)
        Dim bar = s.Host.UserInterfaceManager.CommandBars.Item("MatProp Regular")
        Assert.True(bar.Visible)
        Assert.Contains(bar, env.PanelBar.CommandBarList)
    End Sub

    <Fact>
    Public Sub ResetsPutTheAddInsControlsBack()
        Dim s As New Session("Frame.iam", InterfaceStyleEnum.kClassicInterface)
        Dim ui = s.Host.UserInterfaceManager
        Dim env = ui.Environments.Item("AMxAssemblyEnvironment")
        ' ResetCommandBars empties the assembly panel bar's default command bar, so this passes
        ' only if the add-in's handler puts the export button back at the front.
        ui.ResetCommandBars()
        Assert.Equal("Export Flat Pattern to DXF/DWG or STEP", env.PanelBar.DefaultCommandBar.Controls(0).InternalName)
        ui.ResetEnvironments()
        Assert.Equal({ui.CommandBars.Item("MatProp Regular")}, env.PanelBar.CommandBarList)
        ' A second reset checks that restoring the list reuses the existing MatProp Regular bar
        ' rather than adding another one to CommandBars.
        ui.ResetEnvironments()
        Assert.Equal(1, ui.CommandBars.Count)

        Dim r As New Session("Frame.iam")
        ' The ribbon reset clears every tab's panels; the handler must rebuild them, checked here
        ' on the flat pattern tab.
        r.Host.UserInterfaceManager.ResetRibbonInterface()
        Assert.Equal(1, Panel(r.Host, "Part", "id_TabFlatPattern").CommandControls.Count)
    End Sub

    <Fact>
    Public Sub TheClassicSettingsEntryOpensTheSettingsDialog()
        Dim s As New Session("Frame.iam", InterfaceStyleEnum.kClassicInterface)
        Dim shown As Form = Nothing
        Answering(Sub() s.Host.CommandManager.ControlDefinitions.Item("MatProp Settings").Execute(),
                  Sub(f)
                      shown = f
                      f.Close()
                  End Sub)
        Assert.IsType(Of MatPropSettings)(shown)
    End Sub

    <Fact>
    Public Sub TheDxfExportButtonOpensTheDialogModalToTheHostWindow()
        Dim s As New Session("Bracket.ipt")
        Dim shown As Form = Nothing, owner As Form = Nothing, modal = False
        Answering(Sub() s.Host.CommandManager.ControlDefinitions.Item("Export Flat Pattern to DXF/DWG or STEP").Execute(),
                  Sub(f)
                      shown = f
                      ' Modal and Owner are read before Close, while the dialog is still up; Modal
                      ' being true means it was shown with ShowDialog.
                      modal = f.Modal
                      owner = f.Owner
                      f.Close()
                  End Sub)
        Assert.IsType(Of SheetMetal)(shown)
        Assert.True(modal)
        ' The owner must be the host's main frame form, the window whose handle Application
        ' exposes as MainFrameHWND.
        Assert.Same(s.Host.MainFrame, owner)
    End Sub
End Class
