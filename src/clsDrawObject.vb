''' <summary>
''' A drawn object's box in pixels, from its top-left corner (lxstart, lzstart); Id is the pile's
''' index when bGeometri.
''' </summary>
Public Class clsDrawObject
    Public lxstart, lzstart As Single
    Public Width, Height As Single
    Public bGeometri As Boolean
    Public Id As Integer

    ''' <summary>
    ''' True when (ix, iy), relative to the box's corner, lies inside the box.
    ''' </summary>
    Public Function Klickad(ByVal ix As Integer, ByVal iy As Integer) As Boolean
        Return ix >= 0 AndAlso iy >= 0 AndAlso ix <= Width AndAlso iy <= Height
    End Function
End Class
