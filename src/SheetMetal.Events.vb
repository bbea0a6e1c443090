' Forwards the Click events of the tsmiOpenDrawing and tsmiUpdateExtends menu items to this form's
' parameterless methods of matching names.
Partial Public Class SheetMetal
    Inherits Form

    Private Sub OpenDrawingMenu_Click(sender As Object, e As EventArgs) Handles tsmiOpenDrawing.Click
        tsmiOpenDrawing_Click()
    End Sub

    Private Sub UpdateExtendsMenu_Click(sender As Object, e As EventArgs) Handles tsmiUpdateExtends.Click
        tsmiUpdateExtends_Click()
    End Sub

End Class
