' The host's part, which the CAD host does when it runs: open the document (with the library
' folders the host was started with), load and activate the add-in, and let the user click its
' DXF Export button. The program ends when the Sheet Metal Export dialog closes.
' Usage: Start.exe <document> [library folder ...]
Module Start
    Sub Main(ByVal args As String())
        Dim host As New Inventor.Application(args.Skip(1).ToArray())
        host.Documents.Open(args(0))
        Dim addIn As New InventorMatProp2.InventorMatProp2.StandardAddInServer
        addIn.Activate(New Inventor.ApplicationAddInSite With {.Application = host}, True)
        host.CommandManager.ControlDefinitions.Item("Export Flat Pattern to DXF/DWG or STEP").Execute()
    End Sub
End Module
