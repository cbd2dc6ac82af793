''' <summary>
''' The thin strip on a block's right edge. ResizableComponent handles its MouseDown, MouseMove
''' and MouseUp to drag the block wider or narrower.
''' </summary>
Public Class ControlEdge
    Inherits Control
End Class
