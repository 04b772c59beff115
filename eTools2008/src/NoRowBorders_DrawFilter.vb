Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Draw filter that gp_SetColorScheme gives each grid and combo: rows are drawn without their
''' borders, while every other element keeps its default drawing.
''' </summary>
Friend Class NoRowBorders_DrawFilter
    Implements IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        If TypeOf drawParams.Element Is RowUIElement Then
            Return DrawPhase.BeforeDrawBorders
        End If
        Return DrawPhase.None
    End Function

    ' True tells the control the borders are done, so none are drawn.
    Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        Return True
    End Function

End Class
