Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ' Common variables
    ' np : Number of total nodes
    ' ne : Number of elements
    ' nb : Number of constrained nodes
    ' nf : Number of loaded nodes
    ' nm : Number of material sets

    Public totalkeypointno As Integer

    Public rho As Single

    ''' <summary>
    ''' Declared Public so other code can read and set these counts directly; as Integer fields,
    ''' each holds 0 until it is assigned.
    ''' </summary>
    Public np, ne, nb, nf, n3, ibh As Integer
    Public nm As Integer
    ''' <summary>
    ''' As Single fields, these hold 0.0 until something assigns them.
    ''' </summary>
    Public tuux, tuuy, tuth As Single

    ''' <summary>
    ''' A class-level Dim makes these fields Private to mainForm, unlike the Public fields above, so
    ''' only this class can read or change them.
    ''' </summary>
    Dim maxmoment As Single
    Dim maxmomentno As Integer
    Dim maxshearforce As Single
    Dim maxsfelno As Integer

    'Add Axial ForceResults
    Dim axfmax, axfmin As Single
    Dim axfmaxelmno, axfminelmno As Single
    Dim axfmaximum As Single
    Dim dispmax As Single
    Dim maxdispno As Integer
    'Add End

    Public loadflag As Boolean

    ''' <summary>
    ''' Point is a structure, so these fields hold their own values rather than references, and both
    ''' start at (0, 0).
    ''' </summary>
    Public ptstart, ptend As Point

    Public drawflag As Boolean

    Public startX As Integer
    Public startY As Integer

    ''' <summary>
    ''' String fields start as Nothing, so code that reads fname or name0 before assigning them gets
    ''' Nothing.
    ''' </summary>
    Dim fname, name0 As String

    Public xmax, ymax As Single
    Public xmin, ymin As Single


    Public constcase As Integer

    ''' <summary>
    ''' These Boolean flags start as False until this class sets them.
    ''' </summary>
    Dim rubberflag As Boolean
    Dim nodehilight, elmhilight As Boolean

    Public inums, inume, inumnode As Integer
    Dim iic As Integer

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these items' events through Handles clauses, and assigning a
    ''' new item to one of these fields moves those handlers to the new item. Friend makes the items
    ''' reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents 節点NToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 材料要素EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拘束荷重CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Version表示VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 変形図DToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 曲げモーメント図MToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents せん断力図SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 軸力図AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 材料データToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents キーポイント作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 要素作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 変位拘束ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 荷重設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FEM解析FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 解除RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 解除RToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like the menu items, the status strip and its label are Friend WithEvents fields, so their
    ''' events can be handled through Handles clauses.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton

End Class
