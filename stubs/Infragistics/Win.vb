' Stand-in for Infragistics.Win (the common namespace of the Infragistics WinForms controls):
' appearance objects, the shared enums and the draw filter interface, with only the members the
' program uses. Appearance values are kept as plain properties.
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default] = 0
        Standard = 1
        Office2007 = 2
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        None = 1
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left = 1
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        None = 1
        Vertical = 2
        Horizontal = 3
    End Enum

    ' The program sets these three by number: any Integer value is kept.
    Public Enum GradientAlignment
        [Default] = 0
    End Enum

    Public Enum BackHatchStyle
        [Default] = 0
        None = 1
    End Enum

    Public Enum Alpha
        [Default] = 0
    End Enum

    Partial Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
        Public Property Bold As DefaultableBoolean
    End Class

    Partial Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BackHatchStyle As BackHatchStyle
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property TextHAlign As HAlign
        Public Property ThemedElementAlpha As Alpha
        Public Property Image As Object
        Public ReadOnly Property FontData As New FontData
    End Class

    ' A draw filter is asked, for each element drawn, which phases it wants; for those it draws
    ' the phase itself, returning True when the default drawing is to be skipped.
    <Flags()> Public Enum DrawPhase
        None = 0
        BeforeDrawBorders = 1
    End Enum

    Public Class UIElement
    End Class

    Public Structure UIElementDrawParams
        Public Element As UIElement
    End Structure

    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

End Namespace
