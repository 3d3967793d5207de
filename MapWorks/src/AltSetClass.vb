Imports System.ComponentModel

''' <summary>
''' The settings the alternate grid dialog (PrjAltGrid) edits in its property grid: which sides carry
''' coordinates, their rotation, the drawing colour, ticks, layer and sizes. They are kept in the registry
''' (MapWorks/PrjAltGrd) and in the xdata of the grid's block reference.
''' </summary>
Public Class AltSetClass

    <Category("Coordinates"), Description("Label the coordinates along the left side.")>
    Public Property CrdLft As Boolean = True

    <Category("Coordinates"), Description("Label the coordinates along the right side.")>
    Public Property CrdRgt As Boolean = True

    <Category("Coordinates"), Description("Label the coordinates along the top side.")>
    Public Property CrdTop As Boolean = True

    <Category("Coordinates"), Description("Label the coordinates along the bottom side.")>
    Public Property CrdBot As Boolean = True

    <Category("Coordinates"), Description("Rotate the labels to run along the grid lines.")>
    Public Property CrdRot As Boolean = False

    <Category("Drawing"), Description("Colour index of the grid (0 = by block).")>
    Public Property DrwCol As Integer = 0

    <Category("Drawing"), Description("Draw ticks at the grid intersections instead of full lines.")>
    Public Property DrwTic As Boolean = False

    <Category("Drawing"), Description("Size of the ticks.")>
    Public Property TicSiz As Double

    <Category("Drawing"), Description("Height of the label text.")>
    Public Property TxtSiz As Double

    <Category("Layer"), Description("Layer of the grid.")>
    Public Property LayNam As String = "ALTPROJGRIDS"

    <Category("Layer"), Description("Lock the layer after drawing.")>
    Public Property LayLok As Boolean = True

End Class
