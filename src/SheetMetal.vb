<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SheetMetal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run here so the WithEvents controls declared below exist before any
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form still disposes even if disposing the component
        ' container throws.
        Try
            ' When called from the finalizer, disposing is False and the managed container is left
            ' alone. The null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The active edit document is read once, as a field initializer, when the form is constructed
    ''' and before InitializeComponent runs. Activating another document afterwards does not change
    ''' this field.
    ''' </summary>
    Private oDoc As Inventor.Document = Global.InventorMatProp2.InventorMatProp2.StandardAddInServer.IV.ActiveEditDocument

    Dim opropset_summary As Inventor.PropertySet 'Define property set required to be changed
    Dim opropset_design As Inventor.PropertySet 'Define property set required to be changed
    Dim invCustomPropertySet As Inventor.PropertySet ' Inventor property set PropertySet object added by the developer
    Dim invProperty As Inventor.Property

    Dim bExitFlag As Boolean = False
    Dim FilterUpdate As Boolean = False

    Dim Units As String
    Dim Factor As Double

End Class
