' Stand-in for GetObject("winmgmts:"), the one member of the VB runtime that fails here: there is
' no WMI and no COM. Declared in the add-in's namespace, so its call reaches this unchanged; the
' WMI replacement reads this machine's processors from /proc/cpuinfo. Other monikers go on to the
' VB runtime.
Namespace InventorMatProp2

    Public Module WmiMoniker
        Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
            If PathName = "winmgmts:" Then Return New WmiService
            Return Global.Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
        End Function
    End Module

    Public Class WmiService
        ''' <summary>Win32_Processor: one per processor of /proc/cpuinfo.</summary>
        Public Function InstancesOf(ByVal ClassName As String) As List(Of Win32Processor)
            If ClassName <> "Win32_Processor" Then Throw New NotSupportedException("No WMI class " & ClassName & " here")
            Dim processors As New List(Of Win32Processor)
            For Each block In File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                processors.Add(New Win32Processor(block))
            Next
            Return processors
        End Function
    End Class

    Public Class Win32Processor
        Private ReadOnly Fields As New Dictionary(Of String, String)

        Friend Sub New(ByVal Block As String)
            For Each line In Block.Split(CChar(vbLf))
                Dim at = line.IndexOf(":"c)
                If at > 0 Then Fields(line.Substring(0, at).Trim()) = line.Substring(at + 1).Trim()
            Next
        End Sub

        ''' <summary>Hex digits of the processor's family, model, stepping and microcode revision, or of its Arm ids.</summary>
        Public ReadOnly Property ProcessorId As String
            Get
                Dim id = ""
                For Each name In {"cpu family", "model", "stepping"}
                    If Fields.ContainsKey(name) Then id &= CInt(Val(Fields(name))).ToString("X2")
                Next
                If Fields.ContainsKey("microcode") Then id &= Fields("microcode").Replace("0x", "").ToUpperInvariant()
                ' An Arm processor lists none of those, but its implementer, variant, part and revision.
                For Each name In {"CPU implementer", "CPU variant", "CPU part", "CPU revision"}
                    If Not Fields.ContainsKey(name) Then Continue For
                    Dim value = Fields(name)
                    id &= If(value.StartsWith("0x"), value.Substring(2).ToUpperInvariant(), CInt(Val(value)).ToString("X"))
                Next
                Return id
            End Get
        End Property
    End Class

End Namespace
