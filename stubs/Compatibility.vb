' Stand-in for the VB6 compatibility library, which can't be had here: only IconToIPicture, which
' the add-in calls for its button icons. The picture carries the icon's handle and size.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Public Function IconToIPicture(ByVal Icon As System.Drawing.Icon) As stdole.IPictureDisp
            Return New IconPicture(Icon)
        End Function
    End Module

    Friend Class IconPicture
        Implements stdole.IPictureDisp
        Private ReadOnly Icon As System.Drawing.Icon

        Public Sub New(ByVal Source As System.Drawing.Icon)
            Icon = Source
        End Sub

        Public ReadOnly Property Handle As Integer Implements stdole.IPictureDisp.Handle
            Get
                Return Icon.Handle.ToInt32()
            End Get
        End Property

        Public Property hPal As Integer Implements stdole.IPictureDisp.hPal

        ''' <summary>3 is the picture type of an icon.</summary>
        Public ReadOnly Property Type As Short Implements stdole.IPictureDisp.Type
            Get
                Return 3
            End Get
        End Property

        Public ReadOnly Property Width As Integer Implements stdole.IPictureDisp.Width
            Get
                Return Icon.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer Implements stdole.IPictureDisp.Height
            Get
                Return Icon.Height
            End Get
        End Property

        Public Sub Render(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal cxSrc As Integer, ByVal cySrc As Integer, ByVal prcWBounds As IntPtr) Implements stdole.IPictureDisp.Render
            Throw New NotSupportedException("The host stand-in draws no pictures")
        End Sub
    End Class

End Namespace
