' A small stand-in for the Infragistics Windows Forms controls, which can't be had here, written
' from the callers' use in src/: the appearance object and the enums the forms and their Designer
' files set. An Appearance only holds its values; UltraGrid applies the ones it can show.
Namespace Infragistics.Win

    Public Class Appearance
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BorderColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property TextTrimming As TextTrimming
        Public Property TextHAlignAsString As String = ""
        Public Property TextVAlign As VAlign
        ''' <summary>An Image, drawn on a button cell by UltraGrid.</summary>
        Public Property Image As Object
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
    End Class

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HAlign
        Center
    End Enum

    Public Enum VAlign
        Middle
    End Enum

    Public Enum UIElementBorderStyle
        Solid
        Dotted
    End Enum

    Public Enum GradientStyle
        Horizontal
        Vertical
    End Enum

    Public Enum GradientAlignment
        Element
    End Enum

    Public Enum TextTrimming
        EllipsisCharacter
    End Enum

    Public Enum HeaderStyle
        WindowsXPCommand
    End Enum

End Namespace
