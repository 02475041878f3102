Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ' 軸力図の色分け数と，その色 (1..cntno)
    Public cntno As Integer
    Public colormap(20) As SolidBrush
    Public colorpen(20) As Pen

End Class
