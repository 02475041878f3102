Namespace My.Resources

    ' 平面ラーメンFEM's own image resources (My Project/Resources.resx). newfile11 is a blank
    ' placeholder for the 新規作成 toolbar art, which is missing.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("rm2dg1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property newfile11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("newfile11"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
