Module Module1

    ' The picture that mainForm and keypoint draw into, and the one scale both use to turn model
    ' coordinates into pixels (scaleset and kpscaleset set it).
    Public bmp As Bitmap
    Public g As Graphics
    Public sx, sy, xoff, yoff, dxy As Single

End Module
