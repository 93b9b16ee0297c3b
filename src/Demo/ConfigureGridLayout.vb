' Applies one of twenty-one numbered layout presets to a MegaGrid GridControl through the single
' shared method SetLayout. Each option picks a GridLayout style. Every option except 0 also writes
' fixed corner margins plus either ArchHeight or the two bulge ratios. The class keeps no state of
' its own, so the grid carries the result, and any property a branch leaves unset keeps whatever
' value an earlier call gave it.
Namespace Demo
Public Class ConfigureGridLayout
    ''' <summary>
    ''' Only values 0 to 20 are handled by the If/ElseIf chain. Any other value, negatives included,
    ''' matches no branch and returns with the grid untouched. A Nothing targetGrid raises
    ''' NullReferenceException for 0 to 20 but passes silently for other values, because no member
    ''' is accessed.
    ''' </summary>
    Public Shared Sub SetLayout(ByVal targetGrid As NET.MegaGrid.GridControl, ByVal iOption As Integer)
        ' Option 0 changes only the style to Classic, so margins, ArchHeight and bulge ratios set
        ' by a previous preset remain on the grid.
        If iOption = 0 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Classic
        ElseIf iOption = 1 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            ' All four margins are written, zeros included, so a corner raised by an earlier
            ' preset is reset here.
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 0
            targetGrid.MarginBottomRight = 0
        ElseIf iOption = 2 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 0
            targetGrid.MarginTopRight = 0
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 10
        ElseIf iOption = 3 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 0
            targetGrid.MarginBottomLeft = 0
            targetGrid.MarginBottomRight = 0
        ElseIf iOption = 4 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 0
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 0
            targetGrid.MarginBottomRight = 0
        ElseIf iOption = 5 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 0
            targetGrid.MarginTopRight = 0
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 0
        ElseIf iOption = 6 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 0
            targetGrid.MarginTopRight = 0
            targetGrid.MarginBottomLeft = 0
            targetGrid.MarginBottomRight = 10
        ElseIf iOption = 7 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 0
            targetGrid.MarginBottomLeft = 0
            targetGrid.MarginBottomRight = 10
        ElseIf iOption = 8 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Curve
            targetGrid.MarginTopLeft = 0
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 0
        ElseIf iOption = 9 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Arch
            targetGrid.MarginTopLeft = 5
            targetGrid.MarginTopRight = 15
            targetGrid.MarginBottomLeft = 15
            targetGrid.MarginBottomRight = 5
            targetGrid.ArchHeight = 20
        ElseIf iOption = 10 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Arch
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 10
            targetGrid.ArchHeight = 17
        ElseIf iOption = 11 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Arch
            targetGrid.MarginTopLeft = 15
            targetGrid.MarginTopRight = 5
            targetGrid.MarginBottomLeft = 5
            targetGrid.MarginBottomRight = 15
            targetGrid.ArchHeight = 12
        ElseIf iOption = 12 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bridge
            targetGrid.MarginTopLeft = 5
            targetGrid.MarginTopRight = 15
            targetGrid.MarginBottomLeft = 15
            targetGrid.MarginBottomRight = 5
            targetGrid.ArchHeight = 20
        ElseIf iOption = 13 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bridge
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 10
            targetGrid.ArchHeight = 17
        ElseIf iOption = 14 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bridge
            targetGrid.MarginTopLeft = 15
            targetGrid.MarginTopRight = 5
            targetGrid.MarginBottomLeft = 5
            targetGrid.MarginBottomRight = 15
            targetGrid.ArchHeight = 12
        ElseIf iOption = 15 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bulge
            targetGrid.MarginTopLeft = 15
            targetGrid.MarginTopRight = 5
            targetGrid.MarginBottomLeft = 15
            targetGrid.MarginBottomRight = 5
            targetGrid.BulgeSizeRatio = 20
            targetGrid.BulgePointLocationRatio = 50
        ElseIf iOption = 16 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bulge
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 10
            targetGrid.BulgeSizeRatio = 30
            targetGrid.BulgePointLocationRatio = 70
        ElseIf iOption = 17 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Bulge
            targetGrid.MarginTopLeft = 15
            targetGrid.MarginTopRight = 5
            targetGrid.MarginBottomLeft = 15
            targetGrid.MarginBottomRight = 5
            targetGrid.BulgeSizeRatio = 17
            targetGrid.BulgePointLocationRatio = 35
        ElseIf iOption = 18 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Notch
            targetGrid.MarginTopLeft = 5
            targetGrid.MarginTopRight = 15
            targetGrid.MarginBottomLeft = 5
            targetGrid.MarginBottomRight = 15
            targetGrid.BulgeSizeRatio = 20
            targetGrid.BulgePointLocationRatio = 50
        ElseIf iOption = 19 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Notch
            targetGrid.MarginTopLeft = 10
            targetGrid.MarginTopRight = 10
            targetGrid.MarginBottomLeft = 10
            targetGrid.MarginBottomRight = 10
            targetGrid.BulgeSizeRatio = 30
            targetGrid.BulgePointLocationRatio = 70
        ElseIf iOption = 20 Then
            targetGrid.GridLayout = NET.MegaGrid.enumGridLayout.megaGridLayout_Notch
            targetGrid.MarginTopLeft = 5
            targetGrid.MarginTopRight = 15
            targetGrid.MarginBottomLeft = 5
            targetGrid.MarginBottomRight = 15
            targetGrid.BulgeSizeRatio = 17
            ' Nothing runs after the chain, so an unmatched option has no fallback preset and
            ' leaves the grid unchanged.
            targetGrid.BulgePointLocationRatio = 35
        End If
    End Sub
End Class
End Namespace
