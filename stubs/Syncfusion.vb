' Stand-in for the third-party Syncfusion Windows Forms button, which no registry here serves:
' only the enum value and the button members that the library's designer files set. The button
' paints as a plain Windows Forms button; the members only keep their values.
Namespace Syncfusion.Windows.Forms

    Public Enum ButtonAppearance
        Classic
        Office2003
    End Enum

    Public Class ButtonAdv
        Inherits System.Windows.Forms.Button

        Public Property Appearance As ButtonAppearance
        Public Property ComboEditBackColor As System.Drawing.Color
        Public Property UseVisualStyle As Boolean
    End Class

End Namespace
