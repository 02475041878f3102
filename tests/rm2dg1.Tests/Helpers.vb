Imports System.IO
Imports System.Reflection
Imports rm2dg1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the real program: its default instances, its menus, and the modal dialogs it opens.
Module Helpers

    ' The texts of the message boxes answered so far, in order; Cancelling answers with Cancel.
    Public Answered As New List(Of String)
    Public Cancelling As Boolean
    Private WithEvents answerer As Timer

    Public ReadOnly Property Top As String
        Get
            Dim d As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until File.Exists(Path.Combine(d, "stubs", "wordpad"))
                d = Path.GetDirectoryName(d.TrimEnd("/"c))
            Loop
            Return d
        End Get
    End Property

    ' A new main window, shown so that mainForm_Load runs, working in a folder of its own where
    ' output1's Shell finds the report editor stand-in, as the start command arranges.
    Function NewMain() As mainForm
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            open.Dispose()
        Next
        Global.rm2dg1.My.MyProject.Forms.mainForm = Nothing
        Dim work As String = Path.Combine(Path.GetTempPath(), "rm2dg1-tests")
        Dim dir As String = Path.Combine(work, "C:", "Program files", "Windows NT", "accessories")
        Directory.CreateDirectory(dir)
        Dim editor As String = Path.Combine(Top, "stubs", "wordpad")
        Process.Start("ln", "-sf """ & editor & """ """ & Path.Combine(dir, "wordpad kekka") & """").WaitForExit()
        Process.Start("ln", "-sf """ & editor & """ """ & Path.Combine(work, "C:\Program files\Windows NT\accessories\wordpad kekka") & """").WaitForExit()
        Environment.CurrentDirectory = work
        Environment.SetEnvironmentVariable("windir", "C:\Windows")
        Environment.SetEnvironmentVariable("OS", "Windows_NT")
        File.Delete("kekka")
        Answered.Clear()
        Cancelling = False
        If answerer Is Nothing Then
            answerer = New Timer With {.Interval = 100}
            answerer.Start()
        End If
        Dim f As mainForm = Global.rm2dg1.My.MyProject.Forms.mainForm
        f.Show()
        Return f
    End Function

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.AcceptButton IsNot Nothing Then
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then Answered.Add(text.GetValue(f))
                If Cancelling Then f.CancelButton.PerformClick() Else f.AcceptButton.PerformClick()
                Exit For
            End If
        Next
    End Sub

    ' ファイル→読み込み(R) on a data file, answering the file dialog with its full path.
    Function ReadModel(name As String) As mainForm
        Dim f As mainForm = NewMain()
        f.OpenFileDialog1.FileName = Path.GetFullPath(Path.Combine(Top, name))
        f.読み込みRToolStripMenuItem1.PerformClick()
        Return f
    End Function

    ' Writes a data file of the lines given and reads it.
    Function ReadLines(ParamArray lines As String()) As mainForm
        Dim name As String = Path.Combine(Path.GetTempPath(), "rm2dg1-model.da")
        File.WriteAllLines(name, lines)
        Return ReadModel(name)
    End Function

    ' The number of pixels of colour c in every second row and column of the picture.
    Function Count(f As mainForm, c As Color) As Integer
        Dim b As Bitmap = f.PictureBox1.Image
        For x As Integer = 0 To b.Width - 1 Step 2
            For y As Integer = 0 To b.Height - 1 Step 2
                If b.GetPixel(x, y).ToArgb() = c.ToArgb() Then Count += 1
            Next
        Next
    End Function

    ' The screen point of model point (x, y).
    Function At(x As Single, y As Single) As Point
        Return New Point(CInt(sx * x + xoff), CInt(sy * y + yoff))
    End Function

    ' Raises a mouse event of the picture, with the left button, at screen point p.
    Sub Mouse(f As mainForm, handler As String, p As Point)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.PictureBox1, {args})
    End Sub

End Module
