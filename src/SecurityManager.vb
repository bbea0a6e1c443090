''' <summary>
''' Derives a per-machine number from the processor's WMI ProcessorId and checks activation keys
''' against it. GetSerial walks the ID's characters, and CheckKey recomputes the serial and turns it
''' into the one key it accepts.
''' </summary>
Class SecurityManager
    Public Function GetSerial() As Long
        Dim cpuID As String = ""

        Dim objWMIService = GetObject("winmgmts:")
        Dim objItems = objWMIService.InstancesOf("Win32_Processor")
        ' If WMI reports several processors, only the last one's ID is kept.
        For Each objItem In objItems
            cpuID = objItem.ProcessorId
        Next

        Dim sNum As Long = 0
        Dim Count = 1

        For Each c In cpuID
            If Char.IsDigit(c) Then
                ' Each character roughly doubles the running total and adds its value times twice
                ' its position. For example, "3A" gives 0+(0+3*2)=6, then 6+(6+10*4)=52.
                sNum = sNum + (sNum + Integer.Parse(c) * (Count * 2))
            ElseIf Char.IsLetter(c) Then
                Select Case c.ToString.ToUpper
                    Case "A"
                        sNum = sNum + (sNum + (10 * (Count * 2)))
                    Case "B"
                        sNum = sNum + (sNum + (11 * (Count * 2)))
                    Case "C"
                        sNum = sNum + (sNum + (12 * (Count * 2)))
                    Case "D"
                        sNum = sNum + (sNum + (13 * (Count * 2)))
                    Case "E"
                        sNum = sNum + (sNum + (14 * (Count * 2)))
                    Case "F"
                        sNum = sNum + (sNum + (15 * (Count * 2)))
                End Select
            End If
            Count = Count + 1
        Next

        Return sNum
    End Function

    Public Function CheckKey(ByVal key As Long) As Boolean
        Dim a = GetSerial()
        Dim b As Long
        ' VB's / gives floating-point results, and the sum is rounded back to a Long. For a=52
        ' this is 2704+2.48+2899=5605.48, so the key is 5605.
        b = a * a + 129 / a + 223 * (a / 4)
        If b = key Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
