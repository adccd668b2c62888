' Holds the designer-generated state of a Windows Forms window that places objects on page
' templates and prints data rows through them. Menu items and controls are declared WithEvents, so
' handlers elsewhere in the partial class can attach to them with Handles clauses. Page geometry
' uses three units at once: millimetres for the paper, pixels for the on-screen template and
' hundredths of an inch for the postal-code boxes. Any code that moves between screen and paper
' must therefore convert. Print settings, preview dialogs, bitmaps, mouse-drag state and the
' template paths for each page are shared fields that the form's methods read and change.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports FlexCell.Grid
Imports System.Drawing.Bitmap
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TMensj10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMensj0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RrrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj025 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMhj075 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FwTSpBut As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents selMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents allMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSLaberow As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents oneMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Checphzdsf As System.Windows.Forms.CheckBox
    Friend WithEvents LabA4 As System.Windows.Forms.Label

    Private ps As System.Drawing.Printing.PageSettings
    Private pDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' System.Drawing.Printing measures sizes in hundredths of an inch, so matching ph and pw means
    ''' dividing millimetres by 25.4 and multiplying by 100; a 210 mm width gives about 827.
    ''' </summary>
    Private myPaperSize As System.Drawing.Printing.PaperSize
    Private ph As Single  '纸张高度 毫米
    Private pw As Single '纸张宽度 毫米
    Private h As Single '模板页面高度 像素
    Private w As Single   '模板页面宽度 像素
    Private bmzoom As Single  '位图缩放比例
    Private atop As Single
    Private aleft As Single

    Private perp As Integer

    Private pv As System.Windows.Forms.PrintPreviewDialog   '成员打印预览的
    ''' <summary>
    ''' WithEvents ties the handlers declared with Handles pvv to whatever instance the field holds
    ''' at the moment, so assigning a new dialog moves those handlers to it.
    ''' </summary>
    Dim WithEvents pvv As MyPrint_dlg

    ''' <summary>
    ''' Each pair declares one field as Bitmap and one as Image; only the Bitmap-typed fields expose
    ''' pixel methods such as GetPixel without a cast.
    ''' </summary>
    Private teigw As System.Drawing.Bitmap
    Private teigh As System.Drawing.Image
    Private teigw1 As System.Drawing.Bitmap
    Private teigh1 As System.Drawing.Image
    Private teigw2 As System.Drawing.Bitmap
    Private teigh2 As System.Drawing.Image

    ' ---------------------------------------变量说明栏
    Private lx As Integer  '鼠标在对象上按下的点 横向
    Private ly As Integer  '鼠标在对象上按下的点 纵向
    Private ACrol As Control  '活动的控件
    Private cour As Boolean  '放置模式：下一次在模板上拖动放置一个对象
    Private dyrow As Integer    '正在打印的数据行
    Private dxlx As Integer  '要放置的对象类型 1-7

    ''' <summary>
    ''' The array is Nothing until it is assigned or sized with ReDim, so indexing it before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Private z() As String
    Private mmti As Single
    Private ybw As Single   '邮政编码方框宽度 百分之一英寸
    Private ybh As Single   '邮政编码方框高度 百分之一英寸
    Private ybjg As Single   '邮政编码方框间距 百分之一英寸
    '其他使用的变量
    Private copydx As Control    '要复制的对象
    Private acpmb As System.Windows.Forms.Panel  '获取主模板的引用
    Private bmpatst As String    '最后打开的模板文件
    Private bmpatst1 As String    '第一页模板文件
    Private bmpatst2 As String    '第二页模板文件
    Private bmpatst3 As String    '第三页模板文件


    ''' <summary>
    ''' The template page that prints next; New starts with page 1.
    ''' </summary>
    Private pm1 As Boolean    '下一页打印第一页模板
    Private pm2 As Boolean    '下一页打印第二页模板
    Private pm3 As Boolean    '下一页打印第三页模板
    '定义
    Private r As Integer   '记录选定的行号的行
    '允许区域伸长收缩
    Public zcrec As Rectangle
    ''' <summary>
    ''' Rectangle is a structure, so copying one of these fields into a local variable gives an
    ''' independent value, and changes to that copy do not reach the form.
    ''' </summary>
    Public zcrec1 As Rectangle
    Public bjrec As Rectangle
    Private zsms As Boolean  '第一页自定义的模式
    Private zsms1 As Boolean   '第二页自定义的模式

    Private acdxscx As Integer   '当前对象的横向位置
    Private acdxscy As Integer

    Private donclik As Boolean
End Class
