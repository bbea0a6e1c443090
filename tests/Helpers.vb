Imports System.Reflection

''' <summary>
''' What the tests share: a copy of the sample documents opened in the host stand-in with the
''' add-in activated, as the start program does it, and answers to the modal windows the add-in
''' opens (message boxes and dialogs) while an action runs.
''' </summary>
Friend Class Session
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "matprop-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Host As Inventor.Application
    Public ReadOnly AddIn As New Global.InventorMatProp2.InventorMatProp2.StandardAddInServer

    Public Sub New(ByVal Document As String, Optional ByVal Style As Inventor.InterfaceStyleEnum = Inventor.InterfaceStyleEnum.kRibbonInterface)
        Dim samples = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/samples"))
        For Each sample In Directory.GetFiles(samples, "*", SearchOption.AllDirectories)
            Dim target = Path.Combine(Folder, sample.Substring(samples.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            System.IO.File.Copy(sample, target)
        Next
        Host = New Inventor.Application({Path.Combine(Folder, "Library")}, Style)
        Host.Documents.Open(Path.Combine(Folder, Document))
        AddIn.Activate(New Inventor.ApplicationAddInSite With {.Application = Host}, True)
        For Each setting As System.Configuration.SettingsProperty In Settings.Properties
            Settings(setting.Name) = New System.Configuration.SettingsPropertyValue(setting).PropertyValue
        Next
    End Sub

    Public Shared ReadOnly Property Settings As Global.InventorMatProp2.My.MySettings
        Get
            Return Global.InventorMatProp2.My.MySettings.Default
        End Get
    End Property

    Public Function File(ByVal Name As String) As String
        Return Path.Combine(Folder, Name)
    End Function

    ''' <summary>The Sheet Metal Export dialog on the active document, shown and loaded.</summary>
    Public Function Dialog() As SheetMetal
        Dim form As New SheetMetal()
        form.Show()
        Return form
    End Function
End Class

Friend Module Modal
    ''' <summary>
    ''' Runs Action and answers each window that opens meanwhile: a message box is closed and its
    ''' text kept; any other form goes to Answer, or is closed when there is none. Returns the texts.
    ''' </summary>
    Public Function Answering(ByVal Action As Action, Optional ByVal Answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New HashSet(Of Form)(System.Windows.Forms.Application.OpenForms.Cast(Of Form)())
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Visible OrElse Not seen.Add(f) Then Continue For
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.Close()
                                       ElseIf Answer IsNot Nothing Then
                                           Answer(f)
                                       Else
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            Action()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>The dialog's row of the named file.</summary>
    Public Function Row(ByVal Form As SheetMetal, ByVal Name As String) As DataGridViewRow
        Return Form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = Name)
    End Function

    ''' <summary>Hands a control the character message of a key, as the user's keystroke does.</summary>
    Public Sub Keystroke(ByVal Control As Control, ByVal Key As Char)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, {Message.Create(Control.Handle, &H102, New IntPtr(AscW(Key)), IntPtr.Zero)})
    End Sub

    ''' <summary>Raises a control's Click event, as the user's click does.</summary>
    Public Sub Click(ByVal Control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, {EventArgs.Empty})
    End Sub
End Module
