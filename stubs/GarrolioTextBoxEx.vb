' Stand-in for the GarrolioTextBoxEx control DLL (an outside control that cannot be had here):
' a TextBox whose background is OnBackColor while it has the focus and OutBackColor after.
Namespace GarrolioTextBoxEx

    Public Class GarrolioTextBoxEx
        Inherits TextBox

        Public Property OnBackColor As Color = Color.White
        Public Property OutBackColor As Color = Color.White

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            Me.BackColor = OnBackColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Me.BackColor = OutBackColor
            MyBase.OnLeave(e)
        End Sub
    End Class

End Namespace
