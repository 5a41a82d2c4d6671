' Declares the state of a Windows Forms window: its find/replace and preview controls, editing and
' position fields, a private font collection, a TCP client with its stream, and native Win32 entry
' points for copying enhanced metafiles, using the clipboard and sending window messages. The
' constructor builds the controls through InitializeComponent. Dispose releases the designer's
' component container before the base form frees its own resources.
Imports System.Threading
Imports System.Net.Sockets
Imports System.Drawing.Text
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and the
            ' container is Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves its handlers along with it.
    ''' </summary>
    Friend WithEvents MiniPreview As Label
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents FindToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FindGroup As GroupBox
    Friend WithEvents btnReplaceAll As Button
    Friend WithEvents btnReplace As Button
    Friend WithEvents btnFind As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents txtReplace As TextBox
    Friend WithEvents txtFind As TextBox
    Friend WithEvents lblReplaceWhat As Label
    Friend WithEvents lblFindWhat As Label
    Friend WithEvents chkCase As CheckBox
    Friend WithEvents chkUni2 As CheckBox
    Friend WithEvents TamilUnicodeType2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResizePic As PictureBox
    Friend WithEvents txtOpen As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Button20 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents Label9 As Label
    Friend WithEvents Button21 As Button

    Dim tmpi As Integer
    Dim MouseIsDown As Boolean
    Const BorderWidth As Integer = 6
    Public tamOnof As Boolean
    Public WindowShrink As Boolean
    Public WindowShrinkHeight As Integer
    ''' <summary>
    ''' The string is filled with 255 null characters, so it starts at length 255 rather than empty.
    ''' </summary>
    Dim strTemp As String = New String(vbNullChar, 255)
    Dim stringSize As Long = 0
    Dim ResKey As Integer
    Dim flname As String
    Dim stPoss As Integer
    Dim endPoss As Integer

    'Font section "PRIVATE FONT COLLECTION" Starts here
    Dim pc3 As New PrivateFontCollection()

    ''' <summary>
    ''' The client is created unconnected when the form is built.
    ''' </summary>
    Dim clientSocket As New System.Net.Sockets.TcpClient()
    Dim UI As Integer = 0
    Dim MeI As Integer = 0
    Dim TuI As Integer = 0
    Dim ShiftKey As Integer
    Dim runAdd As Boolean
    Dim LSIpas As String
    Dim LSPo As String
    Dim serverStream As NetworkStream
    Dim readData As String
    Dim infiniteCounter As Integer

    ''' <summary>
    ''' A zero second argument makes CopyEnhMetaFile return an in-memory copy, and that handle must
    ''' later be freed with DeleteEnhMetaFile unless the clipboard takes it.
    ''' </summary>
    <DllImport("gdi32.dll", EntryPoint:="CopyEnhMetaFileA")>
    Private Shared Function CopyEnhMetaFile(hemfSrc As IntPtr,
                                    hNULL As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll")>
    Private Shared Function DeleteEnhMetaFile(hemfSrc As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' wParam and lParam are declared as Integer, so only 32-bit values can be passed.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessageW(<System.Runtime.InteropServices.[In]> ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' OpenClipboard must succeed before EmptyClipboard or SetClipboardData, and CloseClipboard
    ''' must follow, or other programs stay locked out of the clipboard.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function OpenClipboard(hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function EmptyClipboard() As Boolean
    End Function

    ''' <summary>
    ''' Once SetClipboardData succeeds, the system owns the handle and the caller must not delete
    ''' it.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function SetClipboardData(uFormat As Integer, hWnd As IntPtr) _
       As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function CloseClipboard() As Boolean
    End Function

    ''' <summary>
    ''' Sending WM_NCLBUTTONDOWN with a hit-test code such as HTCAPTION (2) makes Windows treat the
    ''' press as if it landed on the title bar or on that border.
    ''' </summary>
    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const WM_COPY As Integer = &H301
    Const HTBORDER As Integer = 18
    Const HTBOTTOM As Integer = 15
    Const HTBOTTOMLEFT As Integer = 16
    Const HTCAPTION As Integer = 2
    Const HTLEFT As Integer = 10
    Const HTRIGHT As Integer = 11
    Const HTTOPLEFT As Integer = 13
    Const HTTOPRIGHT As Integer = 14
    ' mouse over functioning
    Private OffSet As Point = Point.Empty
    Const WM_NCHITTEST As Integer = &H84
    Const WM_MOUSEMOVE As Integer = &H200
    Const WM_LBUTTONDOWN As Integer = &H201
    Const WM_LBUTTONUP As Integer = &H202
    Const MK_LBUTTON As Integer = 1
    Const ImaginaryBorderSize = 1
    ''' <summary>
    ''' 14 is the standard clipboard format number for enhanced metafiles, passed as
    ''' SetClipboardData's uFormat.
    ''' </summary>
    Const CF_ENHMETAFILE = 14
    Dim SVGImagePath As String = "[Source SVG File]"

    Private advLposs As Double

    ''' <summary>
    ''' This RichTextBox is created with the form but is not added to any control collection here.
    ''' </summary>
    Public rtbTemp As New RichTextBox

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
