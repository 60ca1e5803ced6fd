' Stand-in for the third-party Office2007Button library, which no registry serves:
' a plain Button with the members that the designers set.
Namespace Global.Office2007Button
    Public Class SpecialButton
        Inherits System.Windows.Forms.Button

        Public Property AdjustImageLocation As System.Drawing.Point
        Public Property PressedButton As Boolean
    End Class
End Namespace
