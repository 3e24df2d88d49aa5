' Holds the designer-built main window of the program and the state its editing code keeps. The
' window has File, Tool and Help menus, open and save dialogs, a scrollable drawing area, sixteen
' numbered buttons, put, cut, copy, paste, delete and transfer buttons, and a status strip with a
' progress bar. The fields below the region form two matching sets of per-cell grids, one for
' moving and one for the clipboard. Each set has six arrays indexed by the same (x, y) pair, plus
' a size and two corner points. Mouse positions, a mouse state code, an edit state and a scroll
' flag track the current pointer action.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form must be built before InitializeComponent creates the child controls and
		' adds them to it.
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the call comes from the finalizer, and then the managed
		' components must not be touched.
		If Disposing Then
			' components stays Nothing when the designer created no container-owned components, so
			' the check avoids a null reference.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases so the window handle and inherited resources are always
		' released.
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents mnu_file As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_new As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_open As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_save As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_save_as As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_dummy0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnu_end As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_tool As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_option As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_help As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_version As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Unlike the other controls, the two dialogs are not declared WithEvents, so no Handles clause
    ''' can bind to their events.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents Picture2 As System.Windows.Forms.Panel
    Public WithEvents HScroll1 As System.Windows.Forms.HScrollBar
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Button3 As System.Windows.Forms.Button
    Public WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents Button5 As System.Windows.Forms.Button
    Public WithEvents Button6 As System.Windows.Forms.Button
    Public WithEvents Button7 As System.Windows.Forms.Button
    Public WithEvents Button8 As System.Windows.Forms.Button
    Public WithEvents Button9 As System.Windows.Forms.Button
    Public WithEvents Button10 As System.Windows.Forms.Button
    Public WithEvents Button11 As System.Windows.Forms.Button
    Public WithEvents Button12 As System.Windows.Forms.Button
    Public WithEvents Button13 As System.Windows.Forms.Button
    Public WithEvents Button14 As System.Windows.Forms.Button
    Public WithEvents Button15 As System.Windows.Forms.Button
    Public WithEvents Button16 As System.Windows.Forms.Button
    Public WithEvents ButtonPut As System.Windows.Forms.Button
    Public WithEvents ButtonCut As System.Windows.Forms.Button
    Public WithEvents ButtonCopy As System.Windows.Forms.Button
    Public WithEvents ButtonPaste As System.Windows.Forms.Button
    Public WithEvents ButtonDelete As System.Windows.Forms.Button
    Public WithEvents ButtonTransfer As System.Windows.Forms.Button
    Public WithEvents Picture3 As System.Windows.Forms.PictureBox
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents mnu_print As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu_dummy1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Public WithEvents mnu_watchsync As System.Windows.Forms.ToolStripMenuItem
#End Region 

    'COMポートのファイルパスを探す
    Private Declare Auto Function searchComName Lib "search_devicemanager.dll" (ByVal comName As String) As Integer

    '移動用配列変数
    Dim iVScroll, iHScroll As Integer
    ''' <summary>
    ''' These arrays are bounded by (DefX, DefY) and VB bounds are inclusive. A bound of 3 would
    ''' give indices 0 to 3, which is four cells per dimension. The arrays are kept in step, so the
    ''' same (x, y) addresses one cell in all of them.
    ''' </summary>
    Dim iMoveType(DefX, DefY) As Integer
    Dim iMoveYes(DefX, DefY) As Integer
    Dim iMoveNo(DefX, DefY) As Integer
    Dim iMoveData1(DefX, DefY) As Integer
    Dim iMoveData2(DefX, DefY) As Integer
    Dim iMoveSel(DefX, DefY) As Boolean
    ''' <summary>
    ''' A size and a pair of corner points travel with the move grids.
    ''' </summary>
    Dim iMoveSizeX As Integer
    Dim iMoveSizeY As Integer
    Dim iMoveX1 As Integer
    Dim iMoveY1 As Integer
    Dim iMoveX2 As Integer
    Dim iMoveY2 As Integer

    'クリップボード用配列変数
    Dim iClipType(DefX, DefY) As Integer
    ''' <summary>
    ''' The clipboard grids repeat the move grids field for field, so data can be copied between
    ''' them one cell at a time.
    ''' </summary>
    Dim iClipYes(DefX, DefY) As Integer
    Dim iClipNo(DefX, DefY) As Integer
    Dim iClipData1(DefX, DefY) As Integer
    Dim iClipData2(DefX, DefY) As Integer
    Dim iClipSel(DefX, DefY) As Boolean
    Dim iClipSizeX As Integer
    Dim iClipSizeY As Integer
    Dim iClipX1 As Integer
    Dim iClipY1 As Integer
    Dim iClipX2 As Integer
    Dim iClipY2 As Integer

    ''' <summary>
    ''' Pointer positions are recorded on press and release, with separate copies for a rectangle
    ''' and the last position seen.
    ''' </summary>
    Dim iDownX As Integer
    Dim iDownY As Integer
    Dim iUpX As Integer
    Dim iUpY As Integer
    Dim iRectDownX As Integer
    Dim iRectDownY As Integer
    Dim iRectUpX As Integer
    Dim iRectUpY As Integer
    Dim iOldX As Integer
    Dim iOldY As Integer

    ''' <summary>
    ''' Holds one of the constants below. Picture actions use 1 and 2, and icon actions use 11 and
    ''' 12, so the two drag/drop pairs never overlap.
    ''' </summary>
    Dim iMouseState As Integer
    Const DefMouseNone = 0
    Const DefMousePictureDrag = 1
    Const DefMousePictureDrop = 2
    Const DefMouseIconDrag = 11
    Const DefMouseIconDrop = 12

    Dim iEditState As Integer

    '0 true, 1 false　スクロール状態
    Dim iScrollState As Integer

    Dim StartRect As System.Drawing.Rectangle

    ''' <summary>
    ''' Declared without bounds, this array is Nothing until it is assigned or ReDim'd.
    ''' </summary>
    Dim Buttons() As System.Windows.Forms.Button
    Dim currentPage As Integer

End Class
