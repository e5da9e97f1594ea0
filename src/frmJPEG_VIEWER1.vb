' Runs an image slideshow. Paths from drops, the command line, the saved list or a library slot go
' through GP_GetDragFiles, which records them in g_tblDragItem, and then GP_SetRootPath, which
' fills g_tblFile via GP_FindJPEG and starts display. GP_ShowJPEG advances g_tblFileIX by one
' before drawing, so stepping back subtracts two first. Two picture boxes alternate, so each image
' appears before the old one is freed; the window is either bordered or borderless, in which case
' it is sized to each image with optional fades. The g_sw flags keep the resize, timer and close
' handlers from acting during a draw or a window switch, and options and the list go back to
' My.Settings in Form_FormClosed.
Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Imports IWshRuntimeLibrary

Public Class frmJPEG_VIEWER1
#Region " Module-Level Declaration(s) "
#If DEBUG Then
	''' <summary>
	''' True only in debug builds. GP_ShowJPEG then appends the current fade step g_dblOpacityDiff
	''' to the tooltip text, so the fade calibration can be watched.
	''' </summary>
	Private g_blnTestMode As Boolean = True
#Else
	Private g_blnTestMode As Boolean = False
#End If
	' Class Constant(s)
	Private Const g_cnsShuffleMode As String = "[シャッフルモード]"												'(ShuffleMode)
	''' <summary>
	''' GP_ShowJPEG adds this marker, or the shuffle marker above, as the second tooltip line to
	''' show which display order is active.
	''' </summary>
	Private Const g_cnsSequentialMode As String = "[ＳＥＱモード]"												'(SequentialMode)
	''' <summary>
	''' GP_ShowHelp opens this text file from the program's own folder, not from the current
	''' directory.
	''' </summary>
	Private Const g_cnsDocumentFile As String = "シンプルJPEGビューワ.txt"										'(DocumentFile)
	''' <summary>
	''' Tag of the free-interval item. ContextMenuItem_Click sends every tag below 100 to the timer:
	''' tags below 99 are seconds taken from g_tblInterval, and 99 opens the interval dialog
	''' instead. GP_UpdContextMenu also checks this item whenever the current interval is not in the
	''' table.
	''' </summary>
	Private Const g_cnsTagIntervalFree As Integer = 99																	'(TagIntervalFree)
	''' <summary>
	''' Command tags start at 1000 so they never fall into the ranges that ContextMenuItem_Click
	''' tests first with Case Is: below 100 for intervals and 101 to 200 for opacity.
	''' </summary>
	Private Const g_cnsTagForward As Integer = 1000																		'(TagForward)
	Private Const g_cnsTagReverse As Integer = 1001																		'(TagReverse)
	Private Const g_cnsTagToTop As Integer = 1002																		'(TagToTop)
	Private Const g_cnsTagTimerStart As Integer = 2000																	'(TagTimerStart)
	Private Const g_cnsTagTimerStop As Integer = 2001																	'(TagTimerStop)
	Private Const g_cnsTagModeSeq As Integer = 3000																		'(TagModeSeq)
	Private Const g_cnsTagModeShuffle As Integer = 3001																	'(TagModeShuffle)
	Private Const g_cnsTagWindowNormal As Integer = 4000																	'(TagWindowNormal)
	Private Const g_cnsTagWindowSimple As Integer = 4001																	'(TagWindowSimple)
	Private Const g_cnsTagTopMost As Integer = 5000																		'(TagTopMost)
	Private Const g_cnsTagTaskTray As Integer = 6000																	'(TagTaskTray)
	Private Const g_cnsTagShowToolTip As Integer = 6010																	'(TagShowToolTip)
	Private Const g_cnsTagFadeMode As Integer = 7000																		'(TagFadeMode)
	Private Const g_cnsTagShortCut As Integer = 8000																		'(TagShortCut)
	''' <summary>
	''' The option tags 8510 to 8550 are all caught by the Case 8500 To 8990 branch of
	''' ContextMenuItem_Click and are told apart in GP_SetOption.
	''' </summary>
	Private Const g_cnsTagOption1 As Integer = 8510																			'(TagOption1)
	Private Const g_cnsTagOption2 As Integer = 8520																			'(TagOption2)
	Private Const g_cnsTagOption3 As Integer = 8530																			'(TagOption3)
	Private Const g_cnsTagOption4 As Integer = 8540																			'(TagOption4)
	Private Const g_cnsTagOption5 As Integer = 8550																			'(TagOption5)
	Private Const g_cnsTagShowHelp As Integer = 9000																		'(TagShowHelp)
	Private Const g_cnsTagShowVersion As Integer = 9100																		'(TagShowVersion)
	''' <summary>
	''' Form_Resize finds the minimize item by this tag and swaps its text between minimize and
	''' restore.
	''' </summary>
	Private Const g_cnsTagMinimized As Integer = 9996																		'(TagMinimized)
	Private Const g_cnsTagClose As Integer = 9999																		'(TagClose)
	''' <summary>
	''' Twenty consecutive tags, one per library slot. ContextMenuItem_Click catches them as a
	''' range, and GP_ShowLibrary maps a tag back to its slot index 0 to 19 through g_tblLibraryTag.
	''' </summary>
	Private Const g_cnsTagLibrary01 As Integer = 7501																	'(TagLibrary01)
	Private Const g_cnsTagLibrary02 As Integer = 7502																	'(TagLibrary02)
	Private Const g_cnsTagLibrary03 As Integer = 7503																	'(TagLibrary03)
	Private Const g_cnsTagLibrary04 As Integer = 7504																	'(TagLibrary04)
	Private Const g_cnsTagLibrary05 As Integer = 7505																	'(TagLibrary05)
	Private Const g_cnsTagLibrary06 As Integer = 7506																	'(TagLibrary06)
	Private Const g_cnsTagLibrary07 As Integer = 7507																	'(TagLibrary07)
	Private Const g_cnsTagLibrary08 As Integer = 7508																	'(TagLibrary08)
	Private Const g_cnsTagLibrary09 As Integer = 7509																	'(TagLibrary09)
	Private Const g_cnsTagLibrary10 As Integer = 7510																	'(TagLibrary10)
	Private Const g_cnsTagLibrary11 As Integer = 7511																	'(TagLibrary11)
	Private Const g_cnsTagLibrary12 As Integer = 7512																	'(TagLibrary12)
	Private Const g_cnsTagLibrary13 As Integer = 7513																	'(TagLibrary13)
	Private Const g_cnsTagLibrary14 As Integer = 7514																	'(TagLibrary14)
	Private Const g_cnsTagLibrary15 As Integer = 7515																	'(TagLibrary15)
	Private Const g_cnsTagLibrary16 As Integer = 7516																	'(TagLibrary16)
	Private Const g_cnsTagLibrary17 As Integer = 7517																	'(TagLibrary17)
	Private Const g_cnsTagLibrary18 As Integer = 7518																	'(TagLibrary18)
	Private Const g_cnsTagLibrary19 As Integer = 7519																	'(TagLibrary19)
	Private Const g_cnsTagLibrary20 As Integer = 7520																	'(TagLibrary20)
	''' <summary>
	''' This tag is put on the separator in the library drop-down so GP_UpdContextMenu can find it
	''' and hide it when no slot has a title.
	''' </summary>
	Private Const g_cnsTagSeparateLibrary As Integer = 7799																'(TagSeparateLibrary)
	Private Const g_cnsTagAppendLibrary As Integer = 7800																'(TagAppendLibrary)
	Private Const g_cnsTagDeleteLibrary As Integer = 7890																'(TagDeleteLibrary)
	Private Const g_cnsTagClearLibrary As Integer = 7899																'(TagClearLibrary)
	''' <summary>
	''' Base opacity step per fade iteration. GP_FadeIn rescales it from measured fade times, and
	''' GP_GetDragFiles resets it to this value for each new set of paths.
	''' </summary>
	Private Const g_cnsOpacityDiff As Double = 0.057																		'(OpacityDiff)
	''' <summary>
	''' Target fade duration in milliseconds; GP_FadeIn compares measured fade times against it.
	''' </summary>
	Private Const g_cnsFadeTime As Integer = 1000																		'(FadeTime)
	''' <summary>
	''' Number of fade-ins after each list load that GP_FadeIn times and may use to rescale the
	''' step; later fades keep the step as it stands.
	''' </summary>
	Private Const g_cnsCntCheckOpacityDiff As Integer = 10																'(CntCheckOpacityDiff)
	' Module Array(s)
	Private ReadOnly g_tblInterval() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 15, 20, 25, 30, 40, 50, 60}		'(tblInterval)
	''' <summary>
	''' Opacity choices in percent; each menu item is tagged with its value plus 100, giving 150 to
	''' 200. Form_Load and Form_FormClosed replace opacities below 0.7 with 1, so values under 70
	''' would not survive a restart.
	''' </summary>
	Private ReadOnly g_tblOpacity() As Integer = {100, 95, 90, 85, 80, 75, 70, 65, 60, 55, 50}					'(tblOpacity)
	' Module Flag(s)
	Private g_swShown As Boolean = False																		'(swShown)
	''' <summary>
	''' True while GP_ShowJPEG draws, and while Form_FormClosed restores a minimized window.
	''' Form_Resize and Timer1_Tick return at once while it is set.
	''' </summary>
	Private g_swDrawing As Boolean = False																	'(swDrawing)
	''' <summary>
	''' Set when GP_SetRootPath builds a list. GP_SaveFileList rewrites the saved path list only
	''' when this flag is set; otherwise it stores just the index.
	''' </summary>
	Private g_swUpdFileList As Boolean = False																'(swUpdFileList)
	''' <summary>
	''' Set by the first Form_FormClosing. From then on Timer1_Tick closes the form instead of
	''' advancing, and the next closing is not cancelled.
	''' </summary>
	Private g_swFormClosing As Boolean = False																'(swFormClosing)
	' Directory path(s) Array
	Private g_tblDragItem() As String																		'(typDragItem) Drag item path array
	''' <summary>
	''' Upper bound of g_tblDragItem, with -1 meaning empty. g_tblDragItem holds the raw paths as
	''' given (folders, files and .lnk files, not the expanded image list). It is what gets saved as
	''' the list and stored into libraries, and FP_CheckDragItem refuses duplicates in it.
	''' </summary>
	Private g_tblDragItemMAX As Integer = -1																'(typDragItemMAX) Drag item path array flag MAX value
	''' <summary>
	''' Stack of the full folder paths on the current GP_FindJPEG recursion chain; each folder is
	''' pushed on entry and popped on exit.
	''' </summary>
	Private ReadOnly g_lstFindPath As New List(Of String)													'(lstFindPath) Folders GP_FindJPEG is scanning
	'jpegFile info
	Private Structure typFile
		''' <summary>
		''' One entry per image found. SEQ is the entry's position when it was added, so sorting by
		''' SEQ restores load order after a shuffle. ERR marks a file that failed to load, so
		''' GP_ShowJPEG skips it.
		''' </summary>
		Dim SEQ As Integer																					'(SEQtblFile) Sequential file no
		Dim FILENAME As String																				'(FILENAMEtblFile) File name
		Dim ERR As Boolean																					'(ERRtblFile) False:OK True:NG
	End Structure
	Private g_tblFile() As typFile																			'(tblFile) jpegFile info
	''' <summary>
	''' Sort keys for Array.Sort to reorder g_tblFile: random numbers for a shuffle, SEQ values for
	''' sequential order.
	''' </summary>
	Private g_tblSort() As Integer																			'(tblSort) jpegFile sort index array
	''' <summary>
	''' Index of the image on screen, or -1 before the first. GP_ShowJPEG adds one before drawing,
	''' so callers set this to the index just before the one they want.
	''' </summary>
	Private g_tblFileIX As Integer																			'(tblFileIX) jpegFile index
	''' <summary>
	''' Upper bound of g_tblFile, with -1 meaning no list. Most keys and menu items are ignored or
	''' disabled while it is -1.
	''' </summary>
	Private g_tblFileMAX As Integer = -1																	'(tblFileMAX) jpegFile flag MAX value
	''' <summary>
	''' Library slot (0 to 19) the current list came from, or -1 for a list not taken from a
	''' library.
	''' </summary>
	Private g_tblCurrLibIndex As Integer = -1															'(tblCurrLibIndex)
	''' <summary>
	''' For each slot, the index of the last image shown in sequential mode. It is saved at close,
	''' and GP_SetRootPath and GP_SortSequential use it to resume that library.
	''' </summary>
	Private g_tblLibraryCurrIndex(19) As Integer													'(tblLibraryCurrIndex)
	' Form Flag(s)
	Private g_swShuffle As Boolean = False																	'(swShuffle) False:Sequential True:Shuffle
	Private g_swSimpleWindow As Boolean = False															'(swSimpleWindow) False:Nomal Window True:Simple Window
	''' <summary>
	''' The simple-window setting as last applied. GP_StartDisplay compares it with g_swSimpleWindow
	''' so the switch to the borderless window happens only once per change.
	''' </summary>
	Private g_swSimpleWindow_SV As Boolean = False														'(swSimpleWindow_SV) For Recover Unchecked Simple Window
	Private g_swTopMost As Boolean = False																	'(swTopMost) TopMost flag
	Private g_swMinimizedInTaskTray As Boolean = False												'(swMinimizedInTaskTray)
	''' <summary>
	''' Whether the slideshow should run. Draws, dialogs, minimizing and suspend turn Timer1.Enabled
	''' off for a while, and it is restored from this flag.
	''' </summary>
	Private g_swTimerEnabled As Boolean = False														'(swTimerEnabled)
	''' <summary>
	''' Slide interval in milliseconds; the menu items set it as their seconds value times 1000.
	''' </summary>
	Private g_intTimerInterval As Integer = 10000															'(intTimerInterval)
	Private g_swFadeMode As Boolean = True																'(swFadeMode)
	Private g_swShowImageAtOnce As Integer = 0													'(swShowImageAtOnce) 0:Show dialog 1:Show image 2:Do not use saved list
	Private g_swShowSquareForm As Boolean = False												'(swShowSquareForm) False:Hand Resized True:Square Resized 
	Private g_swShowToolTip As Boolean = True															'(swShowToolTip)
	''' <summary>
	''' Which picture box is current: True makes PictureBox1 current. GP_ShowJPEG flips it before
	''' each image, so the new image is drawn into the box that was hidden.
	''' </summary>
	Private g_swPictureBox As Boolean = False																	'(swPictureBox)
	Private g_currPictureBox As PictureBox = Nothing													'(currPictureBox)
	Private g_prevPictureBox As PictureBox = Nothing													'(prevPictureBox)
	''' <summary>
	''' Number of images shown since start. Form_FormClosed saves the list and the library positions
	''' only when it is non-zero.
	''' </summary>
	Private g_cntView As Integer = 0																	'(cntView)
	' Form size property flag(s)
	Private g_swFirstSimple As Boolean = True														'(swFirstSimple)
	''' <summary>
	''' Set while GP_FormToSquare changes ClientSize, so the resize events that change raises are
	''' ignored instead of being fitted again.
	''' </summary>
	Private g_swDuringResize As Boolean = False													'(swDuringResize)
	''' <summary>
	''' True while the borderless window is active; ResizeBegin and ResizeEnd skip square fitting
	''' then.
	''' </summary>
	Private g_swDuringSimpleWindow As Boolean = False									'(swDuringSimpleWindow)
	' ContextMenuStrip flag(s)
	Private g_swShowContextMenu As Boolean = False													'(swShowContextMenu)
	''' <summary>
	''' Time the context menu opened. Timer1_Tick closes a menu left open for more than 10 seconds
	''' before it advances.
	''' </summary>
	Private g_dteShowContextMenu As Date																	'(dteShowContextMenu)
	' Simple form property array(s)
	Private g_SimpleSize As Size																				'(SimpleSize)
	' Form property array(s)
	Private g_NormalLocation As Point																		'(NormalLocation)
	' Simple form property value(s)
	Private g_dblHeightPerWidth As Double																	'(dblHeightPerWidth)
	''' <summary>
	''' The screen point the borderless window stays centered on as it resizes from image to image.
	''' g_SimpleSize, the client size shared by both window styles, is the largest box an image is
	''' fitted into.
	''' </summary>
	Private g_CenterLocation As Point																		'(CenterLocation)
	''' <summary>
	''' Mouse position inside the picture box at the left-button press; it is used to move the
	''' borderless window while dragging.
	''' </summary>
	Private g_MousePosition As Point																			'(MousePosition)
	' jpeg Image property array(s)
	Private g_dblOpacity As Double																			'(dblOpacity)	
	''' <summary>
	''' Client width and height remembered for square fitting. GP_FormToSquare compares them with
	''' the new size to see which side the user dragged.
	''' </summary>
	Private g_intClientSizeX As Integer																		'(intClientSizeX)
	Private g_intClientSizeY As Integer																		'(intClientSizeY)
	' Simple form border property array(s)
	Private g_CaptionHeight As Integer																		'(CaptionHeight)
	''' <summary>
	''' The system caption height and frame sizes are read once in Form_Load. They convert between
	''' the bordered window's location and where its client area, and so the borderless window,
	''' sits.
	''' </summary>
	Private g_FrameBorderHeight As Integer																	'(FrameBorderHeight)
	Private g_FrameBorderWidth As Integer																	'(FrameBorderWidth)
	' Context menu drop item array(s)
	Private g_objDropTimer As ToolStripMenuItem																'(objDropTimer)
	''' <summary>
	''' The drop-down parent items are kept so GP_UpdContextMenu can walk their children. The
	''' parents carry tag 0 and have no click handler.
	''' </summary>
	Private g_objDropOpacity As ToolStripMenuItem																'(objDropOpacity)
	Private g_objDropOption As ToolStripMenuItem																'(objDropOption)
	Private g_objDropLibrary As ToolStripMenuItem															'(objDropLibrary)
	''' <summary>
	''' The twenty library slot items in slot order, so a slot index addresses its menu item
	''' directly.
	''' </summary>
	Private g_tblLibraryMenu(19) As ToolStripMenuItem											'(tblLibraryMenu)
    ' ContextMenu  QuickTip value
	Private g_strToolTipText As String = ""															'(strToolTipText)
	''' <summary>
	''' Measured duration of the fade that last rescaled the step.
	''' </summary>
	Private g_intFadeinTime As Integer = g_cnsFadeTime																		'(intFadeinTime)
	''' <summary>
	''' The fade step in use; it starts at the base step and GP_FadeIn may rescale it.
	''' </summary>
	Private g_dblOpacityDiff As Double = g_cnsOpacityDiff																'(dblOpacityDiff)
    ''' <summary>
    ''' Number of fade-ins timed since the last list load; GP_GetDragFiles resets it to 0.
    ''' </summary>
    Private g_intCntFadein As Integer = 0
    ''' <summary>
    ''' Smallest gap in milliseconds seen so far between a timed fade and the 1000 ms target. A
    ''' later fade must beat this gap to rescale the step.
    ''' </summary>
    Private g_intFadeinDiff As Integer = g_cnsFadeTime
#End Region
#Region " Constructor "
    ''' <summary>
    ''' Builds the whole context menu in code. Every clickable item gets a numeric Tag and the
    ''' shared ContextMenuItem_Click handler, which dispatches on that tag. Check marks and enabled
    ''' states are set later by GP_UpdContextMenu.
    ''' </summary>
    Sub New()

        ' この呼び出しは、デザイナで必要です。
        InitializeComponent()
        ' In design mode only the designer controls are built; the menu and the fields below are
        ' set up at run time only.
        If Me.DesignMode Then Return
        g_tblFileMAX = -1
        ReDim g_tblFile(g_tblFileMAX)
        ' The window stays fully transparent until Form_Shown fades it in or sets g_dblOpacity, so
        ' the loading and resizing steps are not seen.
        Me.Opacity = 0
		' Initialize ContextMenuStrip
		With Me.ContextMenuStrip1
			With .Items
				With .Add("次に進む(&N)", My.Resources.GoNext)
                    .Tag = g_cnsTagForward
                    .ToolTipText = "[次に進む]" & vbCrLf & "次の画像に進みます。" & vbCrLf & "※タイマ動作と競合することがあります。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("１つ前に戻る(&P)", My.Resources.GoPrev)
                    .Tag = g_cnsTagReverse
                    .ToolTipText = "[１つ前に戻る]" & vbCrLf & "１つ前にの画像に戻ります。" & vbCrLf & "※タイマ動作と競合することがあります。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("先頭に戻る")
                    .Tag = g_cnsTagToTop
                    .ToolTipText = "[先頭に戻る]" & vbCrLf & "先頭の画像に戻ります。" & vbCrLf & "※タイマ動作と競合することがあります。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                With .Add("タイマ再開(&T)", My.Resources.GoPlay)
                    .Tag = g_cnsTagTimerStart
                    .ToolTipText = "[タイマ再開]" & vbCrLf & "タイマ動作を再開します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("タイマ停止(&X)", My.Resources.GoPause)
                    .Tag = g_cnsTagTimerStop
                    .ToolTipText = "[タイマ停止]" & vbCrLf & "タイマ動作を停止します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                ' The drop-down parent itself is tagged 0 and gets no click handler; only its
                ' children act.
                g_objDropTimer = .Add("タイマ間隔", My.Resources.Timer)
                With g_objDropTimer
                    .Tag = 0
                    .ToolTipText = "[タイマ間隔]" & vbCrLf & "タイマ間隔を秒数で指定できます。"
                    With .DropDownItems
                        ' One item per table entry, tagged with its seconds value. For example,
                        ' the 15 entry gets tag 15 and sets a 15000 ms interval when clicked.
                        For ix As Integer = 0 To g_tblInterval.GetUpperBound(0)
                            With .Add("タイマ間隔" & g_tblInterval(ix).ToString & "秒")
                                .Tag = g_tblInterval(ix)
                                AddHandler .Click, AddressOf ContextMenuItem_Click
                            End With
                        Next
                        With .Add("タイマ間隔(任意秒数)")
                            .Tag = g_cnsTagIntervalFree
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                    End With
                End With
                .Add("-")
                g_objDropOpacity = .Add("画面不透過度")
                With g_objDropOpacity
                    .Tag = 0
                    .ToolTipText = "[画面不透過度]" & vbCrLf & "画面不透過度を％で指定できます。"
                    With .DropDownItems
                        For ix As Integer = 0 To g_tblOpacity.GetUpperBound(0)
                            With .Add(g_tblOpacity(ix).ToString & "%")
                                ' Tag is the percent plus 100, so 85% gets 185. The click handler
                                ' turns it back into 0.85, and GP_UpdContextMenu rebuilds the same
                                ' number to place the check mark.
                                .Tag = g_tblOpacity(ix) + 100
                                AddHandler .Click, AddressOf ContextMenuItem_Click
                            End With
                        Next
                    End With
                End With
                .Add("-")
                With .Add("SEQモード(&S)")
                    .Tag = g_cnsTagModeSeq
                    .ToolTipText = "[SEQモード]" & vbCrLf & "画像の表示順をWindowsの既定順に戻します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("シャッフルモード(&M)")
                    .Tag = g_cnsTagModeShuffle
                    .ToolTipText = "[シャッフルモード]" & vbCrLf & "画像の表示順をランダムな順に変更します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                With .Add("通常ウィンドウ(&W)")
                    .Tag = g_cnsTagWindowNormal
                    .ToolTipText = "[通常ウィンドウ]" & vbCrLf & "表示ウィンドウをWindows標準の" & vbCrLf & "タイトルバーがあるウィンドウに変更します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("シンプルウィンドウ(&N)")
                    .Tag = g_cnsTagWindowSimple
                    .ToolTipText = "[シンプルウィンドウ]" & vbCrLf & "表示ウィンドウを画像だけの" & vbCrLf & "シンプルなウィンドウに変更します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                With .Add("フェード効果(シンプル時のみ)(&F)")
                    .Tag = g_cnsTagFadeMode
                    .ToolTipText = "[フェード効果]" & vbCrLf & "画像の切り替え時にフェードを採用するかを切り替えます。" & vbCrLf & "(フェード効果はシンプルウィンドウ時のみ利用できます)"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                With .Add("ウィンドウを最前面に置く(&Z)", My.Resources.GoFront)
                    .Tag = g_cnsTagTopMost
                    .ToolTipText = "[ウィンドウを最前面に置く]" & vbCrLf & "チェックが付いている時は" & vbCrLf & "ウィンドウは常に最前面になります。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("最小化時はタスクトレイに格納")
                    .Tag = g_cnsTagTaskTray
                    .ToolTipText = "[最小化時はタスクトレイに格納]" & vbCrLf & "チェックが付いている時は" & vbCrLf & _
                    "最小化するとタスクトレイのアイコン表示になります。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("ToolTipテキストの表示")
                    .Tag = g_cnsTagShowToolTip
                    .ToolTipText = "[ToolTipテキストの表示]" & vbCrLf & "チェックが付いている時は" & vbCrLf & _
                    "画像にマウスを載せると画像情報を表示します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                g_objDropLibrary = .Add("ライブラリ")
                With g_objDropLibrary
                    .Tag = 0
                    .ToolTipText = "[ライブラリ]" & vbCrLf & "ライブラリに関するサブメニューを表示します。" & vbCrLf & _
                    "(ライブラリは画像群をセットにして表示切り替えを行なう機能です)"
                    ' Slot tags in slot order; GP_ShowLibrary searches this array to turn a
                    ' clicked tag into a slot index.
                    g_tblLibraryTag = New Integer() {g_cnsTagLibrary01, g_cnsTagLibrary02, g_cnsTagLibrary03, g_cnsTagLibrary04, g_cnsTagLibrary05, g_cnsTagLibrary06, g_cnsTagLibrary07, g_cnsTagLibrary08, g_cnsTagLibrary09, g_cnsTagLibrary10, g_cnsTagLibrary11, g_cnsTagLibrary12, g_cnsTagLibrary13, g_cnsTagLibrary14, g_cnsTagLibrary15, g_cnsTagLibrary16, g_cnsTagLibrary17, g_cnsTagLibrary18, g_cnsTagLibrary19, g_cnsTagLibrary20}
                    With .DropDownItems
                        Dim ix As Integer = 0
                        For Each sbTag As Integer In g_tblLibraryTag
                            ' Slot items start with empty text; GP_SetLibraryMenu later fills in
                            ' the titles and hides slots that have none.
                            g_tblLibraryMenu(ix) = CType(.Add(String.Empty), ToolStripMenuItem)
                            With g_tblLibraryMenu(ix)
                                .Tag = sbTag
                                AddHandler .Click, AddressOf ContextMenuItem_Click
                            End With
                            ix += 1
                        Next
                        ' The tag lets GP_UpdContextMenu find this separator among the drop-down
                        ' items.
                        .Add("-").Tag = g_cnsTagSeparateLibrary
                        With .Add("現在リストをライブラリに追加")
                            .Tag = g_cnsTagAppendLibrary
                            .ToolTipText = "[現在リストをライブラリに追加]" & vbCrLf & "現在表示中の画像リストをライブラリに名前を付けて追加します。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        With .Add("現在リストをライブラリから削除")
                            .Tag = g_cnsTagDeleteLibrary
                            .ToolTipText = "[現在リストをライブラリから削除]" & vbCrLf & "現在表示中の画像リストをライブラリから削除します。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        With .Add("ライブラリから全リストを消去")
                            .Tag = g_cnsTagClearLibrary
                            .ToolTipText = "[ライブラリから全リストを消去]" & vbCrLf & "ライブラリに登録されている全リストを消去します。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                    End With
                End With
                .Add("-")
                g_objDropOption = .Add("オプション", My.Resources.Gear)
                With g_objDropOption
                    .Tag = 0
                    .ToolTipText = "[オプション]" & vbCrLf & "オプションメニューを表示します。"
                    With .DropDownItems
                        With .Add("起動時は保存リストを使うか確認する")
                            .Tag = g_cnsTagOption1
                            .ToolTipText = "[起動時は保存リストを使うか確認する]" & vbCrLf & "起動時に前回表示していた画像リストを再現させるかの" & vbCrLf & "確認メッセージが表示されます。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        With .Add("起動時は保存リストですぐに表示させる")
                            .Tag = g_cnsTagOption2
                            .ToolTipText = "[起動時は保存リストですぐに表示させる]" & vbCrLf & "起動時に前回表示していた画像リストを再現させます。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        With .Add("起動時は前回保存リストを使用しない")
                            .Tag = g_cnsTagOption3
                            .ToolTipText = "[起動時は前回保存リストを使用しない]" & vbCrLf & "起動時には前回表示していた画像リストを再現させません。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        ' Tag 0 makes the option loop in GP_UpdContextMenu match none of its cases
                        ' for this separator.
                        .Add("-").Tag = 0
                        With .Add("画面の縦横比は自由に変更できる")
                            .Tag = g_cnsTagOption4
                            .ToolTipText = "[画面の縦横比は自由に変更できる]" & vbCrLf & "画面の縦横比は自由に変更できます。"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                        With .Add("画面の縦横比は正方形に固定する")
                            .Tag = g_cnsTagOption5
                            .ToolTipText = "[画面の縦横比は正方形に固定する]" & vbCrLf & "画面のサイズを変更しても縦横比は正方形に固定されます。" & vbCrLf & _
                             "(画像が縦位置でも横位置でも最適なサイズを選択できます)"
                            AddHandler .Click, AddressOf ContextMenuItem_Click
                        End With
                    End With
                End With
                .Add("-")
                With .Add("デスクトップショートカットの作成")
                    .Tag = g_cnsTagShortCut
                    .ToolTipText = "[デスクトップショートカットの作成]" & vbCrLf & "デスクトップに本プログラムのショートカットを作成します。" & vbCrLf & _
                    "画像フィルダ等のドラッグをここでのショートカットに行なうこともできます。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("シンプルJPEGビューワの概要(&H)", My.Resources.Tips)
                    .Tag = g_cnsTagShowHelp
                    .ToolTipText = "[シンプルJPEGビューワの概要]" & vbCrLf & "概要説明テキストを表示します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("バージョン情報(&V)")
                    .Tag = g_cnsTagShowVersion
                    .ToolTipText = "[バージョン情報]" & vbCrLf & "バージョン情報を表示します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                .Add("-")
                With .Add("最小化")
                    .Tag = g_cnsTagMinimized
                    .ToolTipText = "[最小化]" & vbCrLf & "ウィンドウを最小化します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
                With .Add("閉じる(&C)", My.Resources.GoStop)
                    .Tag = g_cnsTagClose
                    .ToolTipText = "[閉じる]" & vbCrLf & "本プログラムを終了します。"
                    AddHandler .Click, AddressOf ContextMenuItem_Click
                End With
            End With
            .ShowItemToolTips = True
            .ShowImageMargin = True
            .ShowCheckMargin = True
            ' The form and the tray icon share this one menu, so the items behave the same
            ' whichever opened it.
            Me.ContextMenuStrip = Me.ContextMenuStrip1
            Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        End With

    End Sub
#End Region
#Region " Event Handler(s) "
	'==================================================================================================
	' METHOD :: frmJPEG_VIEWER1 Activated イベントハンドラ
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		' Each activation records this form as My.Application.TargetForm.
		My.Application.TargetForm = Me
    End Sub
    '==================================================================================================
	' METHOD :: frmJPEG_VIEWER1 DragDrop イベントハンドラ
	Private Sub Form_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			Dim tblDrags() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
			If tblDrags.Length > 0 Then
				Dim swAppend As Boolean = False
				' When a list is already loaded the user chooses: Yes appends the dropped paths,
				' No starts a new list, and Cancel drops nothing.
				If g_tblFileMAX >= 0 Then
					Dim mbrSW As DialogResult = FP_GetResultAppendMessage()
					If mbrSW = Windows.Forms.DialogResult.Cancel Then Exit Sub
					If mbrSW = Windows.Forms.DialogResult.Yes Then swAppend = True
				End If
				' A new list, like paths from the command line, never resumes a library.
				If Not swAppend Then g_tblCurrLibIndex = -1
				GP_GetDragFiles(tblDrags, swAppend, e)
			End If
		End If
    End Sub
    '==================================================================================================
	' METHOD :: frmJPEG_VIEWER1 DragEnter イベントハンドラ
	Private Sub Form_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
		' Only file drops are accepted. Other data leaves the effect at None, so the cursor shows
		' that no drop is possible.
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		End If
    End Sub
    '==================================================================================================
    ' METHOD :: frmJPEG_VIEWER1 FormClosed イベントハンドラ
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' SystemEvents events are static, so the handler is removed here; otherwise it would keep
        ' a reference to the closed form.
        RemoveHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged
        With My.Settings
            .Shuffle = g_swShuffle
            .Interval = g_intTimerInterval
            .SimpleWindow = g_swSimpleWindow
            .TopMost = g_swTopMost
            .ShowImageAtOnce = g_swShowImageAtOnce
            .ShowSquareForm = g_swShowSquareForm
            .ShowToolTip = g_swShowToolTip
            ' Opacities below 0.7 are stored as 1, matching the same rule in Form_Load.
            If g_dblOpacity >= 0.7 Then
                .Opacity = g_dblOpacity
            Else
                .Opacity = 1
            End If
            .MinimizedInTaskTray = g_swMinimizedInTaskTray
            .FadeMode = g_swFadeMode
            ' A minimized or tray-hidden window is restored invisibly, at opacity 0, so that the
            ' Location and ClientSize read below are those of the normal window. g_swDrawing keeps
            ' Form_Resize from reacting.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized OrElse Not Me.Visible Then
                g_swDrawing = True
                Me.Opacity = 0
                Me.Visible = True
                Me.WindowState = Windows.Forms.FormWindowState.Normal
            End If
            Dim locClosed As Point
            ' In the borderless window the form size follows each image. So the shared
            ' g_SimpleSize is saved instead, and the location is converted back to where the
            ' bordered window would stand.
            If Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None Then
                .FormSize = g_SimpleSize
                locClosed = FP_GetNormalLocation()
            Else
                .FormSize = Me.ClientSize
                locClosed = Me.Location
            End If
            ' The saved position goes through FP_GetFormLocation, so a point that lies off every
            ' screen is stored as (50, 50).
            .FormPosition = FP_GetFormLocation(locClosed)
        End With
        ' If nothing was shown, nothing is saved here, and the list and library positions saved in
        ' the previous session stay as they were.
        If g_cntView Then
            GP_SaveFileList()
            With My.Settings
                .CurrLibIndex = g_tblCurrLibIndex
                .LibraryCurrIndex01 = g_tblLibraryCurrIndex(0)
                .LibraryCurrIndex02 = g_tblLibraryCurrIndex(1)
                .LibraryCurrIndex03 = g_tblLibraryCurrIndex(2)
                .LibraryCurrIndex04 = g_tblLibraryCurrIndex(3)
                .LibraryCurrIndex05 = g_tblLibraryCurrIndex(4)
                .LibraryCurrIndex06 = g_tblLibraryCurrIndex(5)
                .LibraryCurrIndex07 = g_tblLibraryCurrIndex(6)
                .LibraryCurrIndex08 = g_tblLibraryCurrIndex(7)
                .LibraryCurrIndex09 = g_tblLibraryCurrIndex(8)
                .LibraryCurrIndex10 = g_tblLibraryCurrIndex(9)
                .LibraryCurrIndex11 = g_tblLibraryCurrIndex(10)
                .LibraryCurrIndex12 = g_tblLibraryCurrIndex(11)
                .LibraryCurrIndex13 = g_tblLibraryCurrIndex(12)
                .LibraryCurrIndex14 = g_tblLibraryCurrIndex(13)
                .LibraryCurrIndex15 = g_tblLibraryCurrIndex(14)
                .LibraryCurrIndex16 = g_tblLibraryCurrIndex(15)
                .LibraryCurrIndex17 = g_tblLibraryCurrIndex(16)
                .LibraryCurrIndex18 = g_tblLibraryCurrIndex(17)
                .LibraryCurrIndex19 = g_tblLibraryCurrIndex(18)
                .LibraryCurrIndex20 = g_tblLibraryCurrIndex(19)
            End With
        End If
        ' Clears the reference that Form_Load set.
        My.Application.ThisMainForm = Nothing
    End Sub
    '==================================================================================================
    ' METHOD :: frmJPEG_VIEWER1 FormClosing イベントハンドラ
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' First close only. An open menu is closed, and if the slideshow is running the close is
        ' cancelled and retried by Timer1 after 300 ms. Timer1_Tick acts only when no image is
        ' being drawn, so the close waits for any draw in progress. The retry passes straight
        ' through because g_swFormClosing is set by then.
        If Not g_swFormClosing Then
            If g_swShowContextMenu Then Me.ContextMenuStrip1.Close()
            g_swFormClosing = True
            If g_swTimerEnabled Then
                With Me.Timer1
                    .Stop()
                    .Interval = 300
                    .Start()
                    e.Cancel = True
                End With
            End If
        End If
    End Sub
    '==================================================================================================
    ' METHOD :: frmJPEG_VIEWER1 KeyDown イベントハンドラ
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Without a list, only Escape does anything.
        If g_tblFileMAX < 0 Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
            Exit Sub
        End If
        Select Case e.KeyCode
            ' These keys are matched so that they do nothing.
            Case Keys.End, Keys.Home, Keys.Select, Keys.Print, Keys.NumPad3, Keys.NumPad5, Keys.NumPad7
            Case Keys.Escape
                Me.Close()
            ' Enter advances and Shift+Enter goes back. The key stops Timer1 for this step, and
            ' GP_ShowJPEG turns it back on afterwards when g_swTimerEnabled is set.
            Case Keys.Enter, Keys.Execute
                With Me.Timer1
                    .Enabled = False
                    If e.Shift Then
                        g_tblFileIX -= 2
                        If g_tblFileIX < -1 Then g_tblFileIX = -1
                    End If
                    GP_ShowJPEG()
                End With
            Case Keys.Prior, Keys.Left, Keys.Up, Keys.NumPad4, Keys.NumPad8
                With Me.Timer1
                    .Enabled = False
                    ' Two is subtracted because GP_ShowJPEG then adds one: from index 5 this gives
                    ' 3, which is shown as 4. The floor of -1 stops a wrap, so from index 0 the
                    ' first image is shown again.
                    g_tblFileIX -= 2
                    If g_tblFileIX < -1 Then g_tblFileIX = -1
                    GP_ShowJPEG()
                End With
            Case Keys.Next, Keys.Right, Keys.Down, Keys.NumPad2, Keys.NumPad6
                With Me.Timer1
                    .Enabled = False
                    GP_ShowJPEG()
                End With
        End Select
    End Sub
    '==================================================================================================
	' METHOD :: frmJPEG_VIEWER1 Load イベントハンドラ
	Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Reads My.Settings into the fields, sizes and places the window, and wires one shared set
		' of mouse handlers to both picture boxes, since either box may be the visible one. The
		' list itself is loaded later, in Form_Shown.
		g_swShown = False
		g_swFormClosing = False
		'
		My.Application.ThisMainForm = Me
        AddHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged
		'
		AddHandler PictureBox1.MouseDown, AddressOf PictureBox_MouseDown
		AddHandler PictureBox2.MouseDown, AddressOf PictureBox_MouseDown
		AddHandler PictureBox1.MouseMove, AddressOf PictureBox_MouseMove
		AddHandler PictureBox2.MouseMove, AddressOf PictureBox_MouseMove
		AddHandler PictureBox1.MouseUp, AddressOf PictureBox_MouseUp
		AddHandler PictureBox2.MouseUp, AddressOf PictureBox_MouseUp
		'
		g_CaptionHeight = SystemInformation.CaptionHeight
		' Caption and frame sizes are taken from the system once; later placement math relies on
		' them.
		Dim sizFrame As Size = SystemInformation.FrameBorderSize
		g_FrameBorderHeight = sizFrame.Height
		g_FrameBorderWidth = sizFrame.Width
		'
		g_intClientSizeX = Me.ClientSize.Width
		g_intClientSizeY = Me.ClientSize.Height
		g_swSimpleWindow_SV = False
		'
		Dim User As My.MySettings = My.Settings
		' When UpdateRequired is set, Upgrade brings forward user settings stored for an earlier
		' build. The flag is then cleared and saved so this happens only once.
		If User.UpdateRequired Then
			User.Upgrade()
			User.UpdateRequired = False
			User.Save()
		End If
		'
		Me.WindowState = FormWindowState.Normal
        ' If the saved size cannot be read, the client area falls back to 600 by 600.
        Try
            g_SimpleSize = User.FormSize
        Catch ex As Exception
            g_SimpleSize = New Size(600, 600)
        End Try
		Me.ClientSize = g_SimpleSize
		' The saved position is checked against the screens, so a position on a screen that is no
		' longer present becomes (50, 50).
		g_NormalLocation = FP_GetFormLocation(User.FormPosition)
		Me.Location = g_NormalLocation
		'
		g_swShuffle = User.Shuffle
		g_swSimpleWindow = User.SimpleWindow
		g_swTopMost = User.TopMost
		'
		g_intTimerInterval = User.Interval
		Me.Timer1.Interval = g_intTimerInterval
		g_dblOpacity = User.Opacity
		If g_dblOpacity < 0.7 Then g_dblOpacity = 1
		g_swMinimizedInTaskTray = User.MinimizedInTaskTray
		g_swFadeMode = User.FadeMode
		g_swShowImageAtOnce = User.ShowImageAtOnce
		g_swShowSquareForm = User.ShowSquareForm
		g_swShowToolTip = User.ShowToolTip
		g_tblCurrLibIndex = User.CurrLibIndex
        g_tblLibraryCurrIndex(0) = User.LibraryCurrIndex01
        g_tblLibraryCurrIndex(1) = User.LibraryCurrIndex02
        g_tblLibraryCurrIndex(2) = User.LibraryCurrIndex03
        g_tblLibraryCurrIndex(3) = User.LibraryCurrIndex04
        g_tblLibraryCurrIndex(4) = User.LibraryCurrIndex05
        g_tblLibraryCurrIndex(5) = User.LibraryCurrIndex06
        g_tblLibraryCurrIndex(6) = User.LibraryCurrIndex07
        g_tblLibraryCurrIndex(7) = User.LibraryCurrIndex08
        g_tblLibraryCurrIndex(8) = User.LibraryCurrIndex09
        g_tblLibraryCurrIndex(9) = User.LibraryCurrIndex10
        g_tblLibraryCurrIndex(10) = User.LibraryCurrIndex11
        g_tblLibraryCurrIndex(11) = User.LibraryCurrIndex12
        g_tblLibraryCurrIndex(12) = User.LibraryCurrIndex13
        g_tblLibraryCurrIndex(13) = User.LibraryCurrIndex14
        g_tblLibraryCurrIndex(14) = User.LibraryCurrIndex15
        g_tblLibraryCurrIndex(15) = User.LibraryCurrIndex16
        g_tblLibraryCurrIndex(16) = User.LibraryCurrIndex17
        g_tblLibraryCurrIndex(17) = User.LibraryCurrIndex18
        g_tblLibraryCurrIndex(18) = User.LibraryCurrIndex19
        g_tblLibraryCurrIndex(19) = User.LibraryCurrIndex20
	End Sub
    '==================================================================================================
    ' METHOD :: frmJPEG_VIEWER1 Resize イベントハンドラ
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Does nothing during draws, during square fitting, and until Form_Shown has finished.
        If g_swDrawing Then Exit Sub
        If g_swDuringResize Then Exit Sub
        If Not g_swShown Then Exit Sub
        ' Minimizing pauses the slideshow without clearing g_swTimerEnabled, so restoring resumes
        ' it. With the tray option set, the window is hidden and the tray icon is shown.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Timer1.Enabled = False
            If g_swMinimizedInTaskTray Then
                Me.Visible = False
                Me.NotifyIcon1.Visible = True
            End If
            For Each itmResize As Object In Me.ContextMenuStrip1.Items
                If TypeOf itmResize Is ToolStripMenuItem Then
                    With CType(itmResize, ToolStripMenuItem)
                        If .Tag = g_cnsTagMinimized Then
                            .Text = "最小化から復帰"
                        End If
                    End With
                End If
            Next
        Else
            ' A window restored from the tray is made visible again and the tray icon is removed.
            ' The timer resumes only when there is a list.
            If Not Me.Visible Then
                Me.Visible = True
                Me.NotifyIcon1.Visible = False
            End If
            If g_tblFileMAX >= 0 Then
                Me.Timer1.Enabled = g_swTimerEnabled
            End If
            For Each itmResize As Object In Me.ContextMenuStrip1.Items
                If TypeOf itmResize Is ToolStripMenuItem Then
                    With CType(itmResize, ToolStripMenuItem)
                        If .Tag = g_cnsTagMinimized Then
                            .Text = "最小化"
                        End If
                    End With
                End If
            Next
        End If
    End Sub

	Private Sub Form_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
		' Square fitting applies only in square mode, in the bordered window, after startup, and
		' outside GP_FormToSquare's own resizes.
		If g_swDuringSimpleWindow OrElse Not g_swShowSquareForm OrElse g_swDuringResize OrElse Not g_swShown Then Exit Sub
		'
		g_intClientSizeX = Me.ClientSize.Width
		g_intClientSizeY = Me.ClientSize.Height
	End Sub

	Private Sub Form_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
		If g_swDuringSimpleWindow OrElse Not g_swShowSquareForm OrElse g_swDuringResize OrElse Not g_swShown Then Exit Sub
		'
		g_swDuringResize = True
		GP_FormToSquare()
		g_swDuringResize = False
    End Sub
    '==================================================================================================
	' METHOD :: frmJPEG_VIEWER1 Shown イベントハンドラ
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		' .NET raises Shown once. Mono raises it again each time the window is hidden and shown
		' before this handler returns, as the switch to the borderless window does; those calls
		' would start the list anew without end, so they do nothing.
		Static swCalled As Boolean
		If swCalled Then Exit Sub
		swCalled = True
		' False makes PictureBox2 current; the first GP_ShowJPEG flips it, so the first image
		' lands in PictureBox1.
		GP_SetCurrentPictureBox(False)
		' Starts from the empty state: no images, bordered window, timer off and drops allowed.
		GP_SetInitialMode()
		' A bordered window that starts in square mode is fitted once here.
		If g_swShowSquareForm AndAlso Not g_swSimpleWindow Then
			GP_FormToSquare()
		End If
		'
		Dim tblArg() As String = Environment.GetCommandLineArgs
		' Element 0 is the program path, so more than one element means paths were passed in, for
		' example by dropping onto the desktop shortcut. Only those paths are taken, and they
		' never resume a library.
		If tblArg.Length > 1 Then
			g_tblCurrLibIndex = -1
			GP_GetDragFiles(tblArg.Skip(1).ToArray(), False)
		Else
			' Without paths on the command line, the list saved last time may be restored,
			' depending on the startup option.
			GP_LoadFileList()
		End If
		' Fills the library slot items with titles read from the settings.
		GP_SetLibraryMenu()
		' This is where the window first becomes visible, since it has been at opacity 0 until
		' now.
		If g_swSimpleWindow AndAlso g_swFadeMode Then
			GP_FadeIn()
		Else
			Me.Opacity = g_dblOpacity
		End If
		' From here on the resize handlers act. Until now, setting the size and location fired no
		' square fitting or tray logic.
		g_swShown = True
    End Sub
#End Region
#Region " Control Event Handler(s) "
	'==================================================================================================
    ' METHOD :: ContextMenuItem Click イベントハンドラ
    Private Sub ContextMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Tags fall into ranges: below 99 are seconds, 99 is the free interval, 101 to 200 are
        ' opacities, and 1000 and above are commands. The ranges are tested before the single
        ' tags, so a new tag must stay out of 1 to 200.
        Dim intTag As Integer = CType(CType(sender, ToolStripMenuItem).Tag, Integer)
        Select Case intTag
            Case Is < 100
                If intTag < g_cnsTagIntervalFree Then
                    ' Tag 30, for example, gives 30000 ms. Choosing an interval also starts the
                    ' slideshow when there is a list.
                    g_intTimerInterval = intTag * 1000
                    Me.Timer1.Interval = g_intTimerInterval
                    If g_tblFileMAX >= 0 Then
                        g_swTimerEnabled = True
                        Me.Timer1.Enabled = True
                    End If
                Else
                    GP_EntryTimerFree()
                End If
            Case Is <= 200
                ' Tag 175, for example, gives 0.75.
                g_dblOpacity = (intTag - 100) / 100
                Me.Opacity = g_dblOpacity
            Case g_cnsTagForward
                If g_tblFileMAX >= 0 Then GP_ShowJPEG()
            Case g_cnsTagReverse
                If g_tblFileMAX >= 0 Then
                    g_tblFileIX -= 2
                    If g_tblFileIX < -1 Then g_tblFileIX = -1
                    GP_ShowJPEG()
                End If
            Case g_cnsTagToTop
                If g_tblFileMAX >= 0 Then
                    g_tblFileIX = -1
                    GP_ShowJPEG()
                End If
            Case g_cnsTagTimerStart
                If g_tblFileMAX >= 0 Then
                    g_swTimerEnabled = True
                    Timer1.Enabled = True
                End If
            Case g_cnsTagTimerStop
                g_swTimerEnabled = False
                Me.Timer1.Enabled = False
            Case g_cnsTagModeSeq
                GP_SetSortMode(False)
            Case g_cnsTagModeShuffle
                GP_SetSortMode(True)
            Case g_cnsTagWindowNormal
                ' When the window is minimized or in the tray, GP_SetWindowFromMinimised restores
                ' it and changes the style only if it differs.
                If Me.WindowState = FormWindowState.Minimized OrElse Not Me.Visible Then
                    GP_SetWindowFromMinimised(False)
                Else
                    GP_SetWindowStyle(False)
                End If
            Case g_cnsTagWindowSimple
                If Me.WindowState = FormWindowState.Minimized OrElse Not Me.Visible Then
                    GP_SetWindowFromMinimised(True)
                Else
                    GP_SetWindowStyle(True)
                End If
            Case g_cnsTagTopMost
                g_swTopMost = Not g_swTopMost
                Me.TopMost = g_swTopMost
            Case g_cnsTagTaskTray
                g_swMinimizedInTaskTray = Not g_swMinimizedInTaskTray
            Case g_cnsTagShowToolTip
                g_swShowToolTip = Not g_swShowToolTip
            Case g_cnsTagFadeMode
                g_swFadeMode = Not g_swFadeMode
            Case g_cnsTagLibrary01 To g_cnsTagLibrary20
                GP_ShowLibrary(intTag)
            Case g_cnsTagAppendLibrary
                GP_AppendLibrary()
            Case g_cnsTagDeleteLibrary
                GP_DeleteLibrary()
            Case g_cnsTagClearLibrary
                GP_ClearLibrary()
            Case g_cnsTagShortCut
                GP_MakeDesktopShortcut()
            ' Covers all five option tags, 8510 to 8550.
            Case 8500 To 8990
                GP_SetOption(intTag)
            Case g_cnsTagShowHelp
                GP_ShowHelp()
            Case g_cnsTagShowVersion
                GP_ShowVersion()
            Case g_cnsTagMinimized
                If Me.WindowState = FormWindowState.Minimized OrElse Not Me.Visible Then
                    GP_SetWindowFromMinimised(g_swSimpleWindow)
                Else
                    Me.WindowState = FormWindowState.Minimized
                End If
            Case g_cnsTagClose
                Me.Close()
        End Select
        ' Pending messages are processed first. Then check marks and enabled states are refreshed
        ' to match whatever the item changed, and the tooltip is reapplied only after the tooltip
        ' toggle.
        Application.DoEvents()
        Call GP_UpdContextMenu()
        If intTag = g_cnsTagShowToolTip Then GP_ShowToolTip()
    End Sub
    '==================================================================================================
    ' METHOD :: ContextMenuStrip1 Closed イベントハンドラ
    Private Sub ContextMenuStrip1_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed
        ' The picture tooltip was removed when the menu opened and is put back now. Timer2 only
        ' closes the menu, so it is stopped.
        g_swShowContextMenu = False
        GP_ShowToolTip()
        Timer2.Stop()
    End Sub
    '==================================================================================================
    ' METHOD :: ContextMenuStrip1 Opened イベントハンドラ
    Private Sub ContextMenuStrip1_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Opened
        ' Records the open time for the 10-second limit in Timer1_Tick and hides the picture
        ' tooltip while the menu is up. Timer2 is started, and its tick closes the menu.
        g_swShowContextMenu = True
        g_dteShowContextMenu = Now
        ToolTip1.SetToolTip(g_currPictureBox, Nothing)
        Timer2.Start()
    End Sub
    '==================================================================================================
    ' METHOD :: NotifyIcon1 MouseUp イベントハンドラ
    Private Sub NotifyIcon1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseUp
        ' A left click on the tray icon restores the window in its current style.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            GP_SetWindowFromMinimised(g_swSimpleWindow)
            Me.NotifyIcon1.Visible = False
        End If
    End Sub
    '==================================================================================================
	' METHOD :: PictureBox MouseDown イベントハンドラ
	Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		' Dragging the window by the picture works only in the borderless window, which has no
		' title bar to drag.
		If Me.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.None Then Exit Sub
		
		If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
			g_MousePosition = New Point(e.X, e.Y)
		End If
	End Sub
	'==================================================================================================
    ' METHOD :: PictureBox MouseMove イベントハンドラ
	Private Sub PictureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If Me.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.None Then Exit Sub
		
		If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
			' e.X and e.Y are relative to the picture box, which moves with the form, so the
			' offset from the press point is the distance to move. For a press at (100, 50) with
			' the mouse now at (130, 40), the window moves 30 right and 10 up.
			Me.Left = Me.Left + (e.X - g_MousePosition.X)
			Me.Top = Me.Top + (e.Y - g_MousePosition.Y)
		End If
	End Sub
	'==================================================================================================
    ' METHOD :: PictureBox MouseUp イベントハンドラ
    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A left click advances one image; Shift plus left click goes back one, using the same
        ' subtract-two step as the keys.
        If g_tblFileMAX >= 0 AndAlso _
        (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            Me.Timer1.Enabled = False
            If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                g_tblFileIX -= 2
                If g_tblFileIX < -1 Then g_tblFileIX = -1
                GP_ShowJPEG()
            Else
                GP_ShowJPEG()
            End If
        End If
    End Sub
    '==================================================================================================
    ' METHOD :: PictureBox Paint イベントハンドラ
    Private Sub PictureBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint, PictureBox2.Paint
        ' Mono copies the double buffer to the screen before its drawing is flushed; a picture
        ' drawn unscaled over the whole box was then never shown in the borderless window.
        e.Graphics.Flush()
    End Sub
    '==================================================================================================
    ' METHOD :: Timer1 Tick イベントハンドラ
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A tick that arrives during a draw is skipped.
        If Not g_swDrawing Then
            If g_swFormClosing Then
                ' The close that Form_FormClosing deferred happens here, and this time FormClosing
                ' lets it through.
                Me.Close()
            Else
                If g_swShowContextMenu AndAlso g_dteShowContextMenu.AddSeconds(10) < Now Then Me.ContextMenuStrip1.Close()
                GP_ShowJPEG()
            End If
        End If
    End Sub
    '==================================================================================================
    ' METHOD :: Timer2 Tick イベントハンドラ
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Timer2 runs only while the menu is open, so a tick means the menu has stayed open for a
        ' full Timer2 interval.
        If g_swShowContextMenu Then Me.ContextMenuStrip1.Close()
    End Sub
#End Region
	'==================================================================================================
    ' METHOD :: SystemEvents PowerModeChanged イベントハンドラ
    Private Sub SystemEvents_PowerModeChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)
        ' Suspend stops the slideshow. Resume continues it only if it was running and a list
        ' exists.
        Select Case e.Mode
            Case PowerModes.Resume
                If g_tblFileMAX >= 0 Then
                    Me.Timer1.Enabled = g_swTimerEnabled
                End If
            Case PowerModes.Suspend
                Me.Timer1.Enabled = False
        End Select

    End Sub
	'==================================================================================================
	' METHOD :: GP_GetDragFiles ドラッグ&ドロップファイル取得
	Private Sub GP_GetDragFiles(ByVal tblDrags() As String, ByVal blnAppend As Boolean, Optional ByRef e As Object = Nothing)
		' Splits the given paths into folders and file candidates, resolving .lnk shortcuts
		' through the IWshRuntimeLibrary shell, and passes them to GP_SetRootPath.
		' FP_CheckDragItem records each path once in g_tblDragItem. Paths that exist neither as a
		' folder nor as a file are taken back out, so only paths that exist are saved and stored
		' in libraries.
		Dim tblPath() As String = New String() {}
		Dim tblFile() As String = New String() {}
		Dim intPath As Integer = -1
		Dim intFile As Integer = -1
        ' A new set of paths restarts fade calibration from the base step.
        g_intCntFadein = 0
        g_dblOpacityDiff = g_cnsOpacityDiff
		'
		If Not blnAppend Then
			g_tblDragItemMAX = -1
			ReDim g_tblDragItem(g_tblDragItemMAX)
		End If
		'
		For Each sbDrag As String In tblDrags
			' A path already recorded, earlier in this call or by a previous append, is skipped
			' entirely.
			If Not FP_CheckDragItem(sbDrag) Then Continue For
			If Directory.Exists(sbDrag) Then
				'
				' Have a folder entry (can be either 'shortcut' folder, or 'real' one)
				intPath += 1
				ReDim Preserve tblPath(intPath)
				tblPath(intPath) = sbDrag
			ElseIf File.Exists(sbDrag) Then
				' The extension test ignores case, so .LNK counts as well.
				If Path.GetExtension(sbDrag).ToLower = ".lnk" Then
					Try
						' A shortcut to a folder is scanned like that folder, and a shortcut to a
						' file becomes a file entry; the .lnk path itself is what stays recorded.
						' If resolving fails, that shortcut adds nothing but stays recorded.
						Dim shtLink As IWshRuntimeLibrary.IWshShortcut = (New IWshRuntimeLibrary.WshShellClass).CreateShortcut(sbDrag)
                        Dim strTargetPath As String = shtLink.TargetPath
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(shtLink)
						If Directory.Exists(strTargetPath) Then
							'
							'Create new path entry (with the shortcut)
							intPath += 1
							ReDim Preserve tblPath(intPath)
							tblPath(intPath) = strTargetPath
						ElseIf File.Exists(strTargetPath) Then
							' Create new file entry
							intFile += 1
                            ReDim Preserve tblFile(intFile)
                            tblFile(intFile) = strTargetPath
						End If
                    Catch ex As Exception
                    End Try

                Else
                    ' Other existing files are taken here without an extension check;
                    ' GP_SetRootPath filters them.
                    intFile += 1
                    ReDim Preserve tblFile(intFile)
                    tblFile(intFile) = sbDrag
                End If
            Else
                ' FP_CheckDragItem has just appended this path, so it is the last element;
                ' removing it undoes the recording.
                If g_tblDragItem(g_tblDragItemMAX) = sbDrag Then
                    g_tblDragItemMAX -= 1
                    ReDim Preserve g_tblDragItem(g_tblDragItemMAX)
                End If
            End If
        Next
        ' e is typed as Object and bound late; for a drop it is the DragEventArgs.
        If Not e Is Nothing Then e.Effect = DragDropEffects.Copy
        ' When nothing usable is found, a new list falls back to the empty state, while a failed
        ' append leaves the current list running.
        If intPath >= 0 OrElse intFile >= 0 Then
            GP_SetRootPath(tblPath, tblFile, blnAppend)
        ElseIf Not blnAppend Then
            GP_SetInitialMode()
        End If
	End Sub
	'==================================================================================================
	' METHOD :: FP_CheckDragItem ドラッグアイテムチェック
	Private Function FP_CheckDragItem(ByVal strDrag As String) As Boolean
		' Returns False for a path already in g_tblDragItem, matched case-sensitively by
		' Array.IndexOf. Otherwise it appends the path and returns True, so this check also
		' records the path.
		If Array.IndexOf(g_tblDragItem, strDrag) >= 0 Then
			Return False
		Else
			g_tblDragItemMAX += 1
			ReDim Preserve g_tblDragItem(g_tblDragItemMAX)
			g_tblDragItem(g_tblDragItemMAX) = strDrag
			Return True
		End If
    End Function
    '==================================================================================================
	' METHOD :: GP_SetRootPath
	Private Sub GP_SetRootPath(ByVal tblPathName() As String, ByVal tblFileName() As String, ByVal blnAppend As Boolean)
		' Stops the slideshow and shows frmSYORITYU centered over this window while folders are
		' scanned. It then fills g_tblFile and starts display, either from the first image or from
		' a library's saved position.
		g_swTimerEnabled = False
		Me.Timer1.Enabled = False
		'
		With frmSYORITYU
			.Top = Me.Top + (Me.Height \ 2) - (.Height \ 2)
			.Left = Me.Left + (Me.Width \ 2) - (.Width \ 2)
            .Show(Me)
        End With
        ' Lets frmSYORITYU paint before the scan blocks the UI thread.
        Application.DoEvents()
        '
        If Not blnAppend OrElse g_tblFileMAX < 0 Then
            ' The table is reset for a new list, and also for an append when the table was empty.
            g_tblFileMAX = -1
            ReDim g_tblFile(g_tblFileMAX)
        End If
		'
        For Each sbRoot As String In tblPathName
            GP_FindJPEG(sbRoot)
        Next
		' Files given directly only have to pass FP_CheckExtension; unlike in GP_FindJPEG, there
		' is no minimum size.
		For Each sbFile As String In tblFileName
			If FP_CheckExtension(sbFile) Then
				g_tblFileMAX += 1
				ReDim Preserve g_tblFile(g_tblFileMAX)
				With g_tblFile(g_tblFileMAX)
					' SEQ equals the position at insertion and keeps counting across appends, so
					' the SEQ values run from 0 to g_tblFileMAX in load order.
					.SEQ = g_tblFileMAX
					.FILENAME = sbFile
					.ERR = False
				End With
			End If
		Next
		'
        frmSYORITYU.Close()
        Me.Activate()
        Application.DoEvents()
        If g_tblFileMAX >= 0 Then
            ' Marks the list as changed, so GP_SaveFileList writes the raw paths at close.
            g_swUpdFileList = True
            ' A library in sequential mode resumes from its saved index. Because GP_ShowJPEG adds
            ' one, a stored 3 shows entry 4. Otherwise display starts before the first image.
            If g_tblCurrLibIndex < 0 OrElse g_swShuffle Then
                g_tblFileIX = -1
            Else
                g_tblFileIX = g_tblLibraryCurrIndex(g_tblCurrLibIndex)
            End If
            GP_StartDisplay()
        Else
            MessageBox2.DialogShow(Me, "有効な画像ファイルが選択されていません。", g_cnsTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            GP_SetInitialMode()
        End If
    End Sub
	'==================================================================================================
    ' METHOD :: GP_StartDisplay
	Private Sub GP_StartDisplay()
		' Shuffling resets the index to -1, so a shuffled library starts at its first shuffled
		' image.
		If g_swShuffle Then GP_SortShuffle()
		' Switches to the borderless window only when the setting asks for it and it has not been
		' applied yet.
		If g_swSimpleWindow <> g_swSimpleWindow_SV AndAlso g_swSimpleWindow Then
			GP_ChangeToSimpleWindow()
			g_swSimpleWindow_SV = g_swSimpleWindow
		End If
		GP_ShowJPEG()
		If g_tblFileMAX >= 0 Then
			g_swTimerEnabled = True
			Me.Timer1.Enabled = True
			GP_UpdContextMenu()
			Me.ContextMenuStrip1.Enabled = True
            Application.DoEvents()
            Me.TopMost = g_swTopMost
        Else
            GP_SetInitialMode()
        End If
    End Sub
	'==================================================================================================
	' METHOD :: GP_FindJPEG
	Private Sub GP_FindJPEG(ByVal strPathName As String)
		' Adds every image in a folder and its subfolders to g_tblFile, following .lnk shortcuts
		' to folders. The folder's full path, without a trailing separator, is pushed onto
		' g_lstFindPath first. Subfolders are scanned before the folder's own files, so for a
		' folder A with subfolder B, B's images get lower SEQ numbers than A's.
		Dim pat As String
		' The folders being scanned, so that a shortcut back to one of them is not followed.
		g_lstFindPath.Add(Path.GetFullPath(strPathName).TrimEnd(Path.DirectorySeparatorChar))
		' If listing subfolders throws, the remaining subfolders are skipped, but the folder's own
		' files are still read by the second Try.
		Try ' getdirectories can cause security exception
			For Each pat In Directory.GetDirectories(strPathName) ' get sub-directories
				GP_FindJPEG(pat) ' recursively call this function to dig in there
			Next
		Catch
		End Try
		'
		Try ' getfiles can cause security exception too: the folder's files are then skipped
			For Each fil As String In Directory.GetFiles(strPathName)
				If FP_CheckExtension(fil) Then
					Dim LenJPEG As Long = New System.IO.FileInfo(fil).Length()
					If LenJPEG < 10000 Then Continue For                    ' skip files smaller than 10000 bytes
					g_tblFileMAX += 1
					ReDim Preserve g_tblFile(g_tblFileMAX)
					With g_tblFile(g_tblFileMAX)
						.SEQ = g_tblFileMAX
						.FILENAME = fil
						.ERR = False
					End With
				ElseIf Path.GetExtension(fil).ToLower = ".lnk" Then
					Try
						Dim shtLink As IWshRuntimeLibrary.IWshShortcut = (New IWshRuntimeLibrary.WshShellClass).CreateShortcut(fil)
						Dim strTargetPath As String = shtLink.TargetPath
						System.Runtime.InteropServices.Marshal.ReleaseComObject(shtLink)
						' A shortcut is followed only to a folder that is not already on the
						' current chain, compared without case; a shortcut pointing back to this
						' folder or a parent would otherwise recurse without end.
						If Directory.Exists(strTargetPath) AndAlso Not g_lstFindPath.Contains(Path.GetFullPath(strTargetPath).TrimEnd(Path.DirectorySeparatorChar), StringComparer.OrdinalIgnoreCase) Then
							GP_FindJPEG(strTargetPath)
						End If
					Catch
					End Try
				End If
			Next
		Catch
		End Try
		' Pops the entry this call pushed, leaving the chain of its callers.
		g_lstFindPath.RemoveAt(g_lstFindPath.Count - 1)
	End Sub
    '==================================================================================================
    ' METHOD :: GP_ShowJPEG 画像表示
    Private Sub GP_ShowJPEG()
        ' Advances to the next loadable image, wrapping to 0 after the last, and draws it in the
        ' hidden picture box before swapping which box is visible. In the borderless window the
        ' form is resized to the image within g_SimpleSize and re-centered on g_CenterLocation,
        ' with optional fades. A file that fails to load is marked ERR, and the old image stays
        ' until the next advance.
        Dim locForm As Point
        ' With 10 images, index 9 advances to 10, which is past the upper bound, so it wraps to 0.
        g_tblFileIX += 1
        If g_tblFileIX > g_tblFile.GetUpperBound(0) Then g_tblFileIX = 0

        ' A minimized or tray-hidden window is restored before anything is shown.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized OrElse Not Me.Visible Then
            GP_SetWindowFromMinimised(g_swSimpleWindow)
        End If

        ' Skip error files
        Dim cntFilErr As Integer = 0
        ' Skips files marked ERR. Passing the end once wraps to 0; passing it a second time means
        ' every file is marked, so the slideshow stops, the window returns to the bordered style,
        ' and nothing is drawn.
        Do While g_tblFile(g_tblFileIX).ERR
            g_tblFileIX += 1
            If g_tblFileIX > g_tblFile.GetUpperBound(0) Then
                cntFilErr += 1
                If cntFilErr > 1 Then
                    g_swTimerEnabled = False
                    Timer1.Enabled = False
                    MessageBox2.DialogShow(Me, "表示できるファイルが指定されていません。", _
                        g_cnsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If g_swSimpleWindow Then
                        GP_ChangeToNormalWindow()
                        g_swSimpleWindow = False
                        g_swSimpleWindow_SV = g_swSimpleWindow
                    End If
                    Exit Sub
                Else
                    g_tblFileIX = 0
                End If
            End If
        Loop
        ' Library positions are recorded only in sequential order, because a shuffle changes the
        ' order.
        If Not g_swShuffle AndAlso g_tblCurrLibIndex >= 0 Then g_tblLibraryCurrIndex(g_tblCurrLibIndex) = g_tblFileIX
        Dim strFile As String = g_tblFile(g_tblFileIX).FILENAME
        Dim strName As String = New FileInfo(strFile).Name
        ' For index 4 in a list of 10, the first line reads ( 5 / 10 ) followed by the file name.
        g_strToolTipText = " ( " & (g_tblFileIX + 1).ToString & " / " & (g_tblFileMAX + 1).ToString & " ) " & strName
        If g_swShuffle Then
            g_strToolTipText &= vbCrLf & g_cnsShuffleMode
        Else
            g_strToolTipText &= vbCrLf & g_cnsSequentialMode
        End If
        If g_blnTestMode Then g_strToolTipText &= Space(2) & g_dblOpacityDiff.ToString
        '
        GP_SetCurrentPictureBox(Not g_swPictureBox)
		' The flip just made puts the new image into the box that was hidden, and the box that was
		' current becomes g_prevPictureBox, to be hidden and freed below. g_swDrawing keeps Timer1
		' ticks and resize events out until the draw ends.
		g_swDrawing = True
		'
		Try
			With g_currPictureBox
				If g_swSimpleWindow Then
					'
					g_CenterLocation = FP_GetCenterLocation()
					' The center is read from the window before it resizes, and it snaps to the
					' stored center if it moved 2 px or less. The first image after switching to
					' the borderless window is not faded.
					If g_swFadeMode AndAlso Not g_swFirstSimple Then
						GP_FadeOut()
					End If
					.Image = Image.FromFile(strFile)
					' An image smaller than g_SimpleSize in both directions is shown at its own
					' size. Otherwise the limiting side is kept: with a 600x600 frame (ratio 1), a
					' 1200x800 image (ratio 0.667) gets 600 by 400 (width by height), and an
					' 800x1200 image (ratio 1.5) gets 400 by 600.
					If .Image.Height < g_SimpleSize.Height AndAlso .Image.Width < g_SimpleSize.Width Then
						Me.Size = .Image.Size
					Else
						Dim dblHeightPerWidth As Double = .Image.Height / .Image.Width
						If dblHeightPerWidth <= g_dblHeightPerWidth Then
							' Horizontal Slanting Image
							Me.Height = CInt(Fix(g_SimpleSize.Width * dblHeightPerWidth))
							Me.Width = g_SimpleSize.Width
						Else
							' Vertical Slanting Image
							Me.Height = g_SimpleSize.Height
							Me.Width = CInt(Fix(g_SimpleSize.Height / dblHeightPerWidth))
						End If
					End If
					' StretchImage fills the box; the window has just been given the image's
					' proportions.
					.SizeMode = PictureBoxSizeMode.StretchImage
					' Positions the window so its center is g_CenterLocation, so it grows and
					' shrinks around a fixed point.
					locForm.Y = g_CenterLocation.Y - (Me.Height \ 2)
					locForm.X = g_CenterLocation.X - (Me.Width \ 2)
					Me.Location = locForm
					.Invalidate()
					g_prevPictureBox.Visible = False
					.Visible = True
					If g_swFadeMode AndAlso Not g_swFirstSimple Then
						GP_FadeIn()
					ElseIf g_swShowImageAtOnce = 1 AndAlso Me.Opacity < g_dblOpacity Then
						Me.Opacity = g_dblOpacity
					End If
					g_swFirstSimple = False
					
				Else
					'
					.Image = Image.FromFile(strFile)
					' In the bordered window a smaller image is centered unscaled, and a larger
					' one is scaled to fit with its proportions kept.
					If .Image.Height < .Height AndAlso .Image.Width < .Width Then
						.SizeMode = PictureBoxSizeMode.CenterImage
					Else
						.SizeMode = PictureBoxSizeMode.Zoom
					End If
					.Invalidate()
					g_prevPictureBox.Visible = False
					.Visible = True
					
				End If
			End With
            ' ----- Show ToolTip
            GP_ShowToolTip()
            Application.DoEvents()
            ' Release the image of the hidden picture box
            With g_prevPictureBox
                ' The old box's image is disposed only after the new one is visible, which also
                ' releases the file that Image.FromFile holds open.
                If Not .Image Is Nothing Then
                    .Image.Dispose()
                    .Image = Nothing
                    Application.DoEvents()
                End If
            End With
            ' cntView up
            g_cntView += 1
            ' Turns the timer back on after a caller disabled it for a manual step.
            If g_swTimerEnabled AndAlso Not Me.Timer1.Enabled Then Timer1.Enabled = True
        Catch ex As Exception
            ' A file that cannot be loaded or shown is marked so later passes skip it. Opacity is
            ' restored in case a fade-out already ran.
            g_tblFile(g_tblFileIX).ERR = True
            Me.Opacity = g_dblOpacity
        End Try
        g_swDrawing = False
    End Sub

	'==================================================================================================
	' METHOD :: GP_SetInitialMode 初期設定
    Private Sub GP_SetInitialMode()
        ' Returns to the empty state: both picture boxes lose their images and tooltips, the
        ' window goes back to bordered, the slideshow stops, and the file table is emptied.
        ' g_tblDragItem and the library choice are kept.
        With PictureBox1
            If Not .Image Is Nothing Then
                If .Image.Height < .Height AndAlso .Image.Width < .Width Then
                    .SizeMode = PictureBoxSizeMode.CenterImage
                Else
                    .SizeMode = PictureBoxSizeMode.Zoom
                End If
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        Call ToolTip1.SetToolTip(PictureBox1, Nothing)
        With PictureBox2
            If Not .Image Is Nothing Then
                If .Image.Height < .Height AndAlso .Image.Width < .Width Then
                    .SizeMode = PictureBoxSizeMode.CenterImage
                Else
                    .SizeMode = PictureBoxSizeMode.Zoom
                End If
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        Call ToolTip1.SetToolTip(PictureBox2, Nothing)
        Application.DoEvents()
        If Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None Then
            GP_ChangeToNormalWindow()
        End If
        g_swSimpleWindow_SV = False
        g_swTimerEnabled = False
        Me.Timer1.Enabled = False
        Me.AllowDrop = True
        g_tblFileMAX = -1
        ReDim g_tblFile(g_tblFileMAX)
        GP_UpdContextMenu()
        Me.TopMost = g_swTopMost
        Application.DoEvents()
    End Sub
	'==================================================================================================
	' METHOD :: GP_SetCurrentPictureBox
	Private Sub GP_SetCurrentPictureBox(ByVal blnSw As Boolean)
		' True makes PictureBox1 current and PictureBox2 previous; False does the reverse.
		g_swPictureBox = blnSw
		If blnSw = True Then
			g_currPictureBox = PictureBox1
			g_prevPictureBox = PictureBox2
		Else
			g_currPictureBox = PictureBox2
			g_prevPictureBox = PictureBox1
		End If
	End Sub
    '==================================================================================================
    ' METHOD :: GP_SortShuffle
    Private Sub GP_SortShuffle()
        ' Gives each entry a random key and sorts the entries by key, which yields a random order;
        ' the index restarts before the first entry.
        ReDim g_tblSort(g_tblFileMAX)
        With New Random
            For ix As Integer = 0 To g_tblFileMAX
                g_tblSort(ix) = .Next()
            Next
        End With
        Array.Sort(g_tblSort, g_tblFile)
        g_tblFileIX = -1
    End Sub
    '==================================================================================================
	' METHOD :: GP_SortSequential
	Private Sub GP_SortSequential()
		' Restores load order by sorting on SEQ. Because SEQ runs from 0 to g_tblFileMAX, each
		' entry ends at the index equal to its SEQ, so taking the current entry's SEQ keeps the
		' same image current, and GP_SetSortMode then shows the one after it. In a library, the
		' library's saved position is used instead.
		Dim intSeq As Integer = g_tblFile(g_tblFileIX).SEQ
		ReDim g_tblSort(g_tblFileMAX)
		For ix As Integer = 0 To g_tblFileMAX
			g_tblSort(ix) = g_tblFile(ix).SEQ
		Next
		Array.Sort(g_tblSort, g_tblFile)
		If g_tblCurrLibIndex >= 0 Then
			g_tblFileIX = g_tblLibraryCurrIndex(g_tblCurrLibIndex)
		Else
			g_tblFileIX = intSeq
		End If
    End Sub
    '==================================================================================================
    ' METHOD :: GP_SaveFileList
    Private Sub GP_SaveFileList()
        ' Stores the list for the next start. When the list was not rebuilt this session, only
        ' ListIndex is written, as the current index minus one or -1. Otherwise ListJPEG is
        ' replaced by the raw paths in g_tblDragItem, so the next start rescans them.
        Dim User As My.MySettings = My.Settings
        If Not g_swUpdFileList Then
            If g_tblFileMAX >= 0 AndAlso g_tblFileIX >= 0 Then
                With My.Settings
                    .ListIndex = g_tblFileIX - 1
                End With
            Else
                With My.Settings
                    .ListIndex = -1
                End With
            End If
            Exit Sub
        End If
        With User
            .ListJPEG = New Collections.Specialized.StringCollection()
            .ListJPEG.AddRange(g_tblDragItem)
            If g_tblFileIX >= 0 Then
                With My.Settings
                    .ListIndex = g_tblFileIX - 1
                End With
            Else
                With My.Settings
                    .ListIndex = -1
                End With
            End If
        End With
    End Sub
	'==================================================================================================
    ' METHOD :: FP_GetLibraryTitle
    Private Function FP_GetLibraryTitle(ByVal intIndex As Integer) As String
        ' The settings hold twenty fixed slots, LibraryTitle01 to LibraryTitle20, for indexes 0 to
        ' 19. A negative index returns an empty string, and an index above 19 reads slot 01.
        If intIndex < 0 Then Return String.Empty
        With My.Settings
            Select Case intIndex
                Case 0 : FP_GetLibraryTitle = .LibraryTitle01
                Case 1 : FP_GetLibraryTitle = .LibraryTitle02
                Case 2 : FP_GetLibraryTitle = .LibraryTitle03
                Case 3 : FP_GetLibraryTitle = .LibraryTitle04
                Case 4 : FP_GetLibraryTitle = .LibraryTitle05
                Case 5 : FP_GetLibraryTitle = .LibraryTitle06
                Case 6 : FP_GetLibraryTitle = .LibraryTitle07
                Case 7 : FP_GetLibraryTitle = .LibraryTitle08
                Case 8 : FP_GetLibraryTitle = .LibraryTitle09
                Case 9 : FP_GetLibraryTitle = .LibraryTitle10
                Case 10 : FP_GetLibraryTitle = .LibraryTitle11
                Case 11 : FP_GetLibraryTitle = .LibraryTitle12
                Case 12 : FP_GetLibraryTitle = .LibraryTitle13
                Case 13 : FP_GetLibraryTitle = .LibraryTitle14
                Case 14 : FP_GetLibraryTitle = .LibraryTitle15
                Case 15 : FP_GetLibraryTitle = .LibraryTitle16
                Case 16 : FP_GetLibraryTitle = .LibraryTitle17
                Case 17 : FP_GetLibraryTitle = .LibraryTitle18
                Case 18 : FP_GetLibraryTitle = .LibraryTitle19
                Case 19 : FP_GetLibraryTitle = .LibraryTitle20
                Case Else : FP_GetLibraryTitle = .LibraryTitle01
            End Select
        End With
    End Function
    '==================================================================================================
    ' METHOD :: FP_GetLibraryList
    Private Function FP_GetLibraryList(ByVal intIndex As Integer) As String()
        ' Uses the same slot mapping as FP_GetLibraryTitle. A negative index returns Nothing;
        ' otherwise the stored collection is copied into a new array.
        If intIndex < 0 Then Return Nothing
        With My.Settings
            Select Case intIndex
                Case 0 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList01)
                Case 1 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList02)
                Case 2 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList03)
                Case 3 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList04)
                Case 4 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList05)
                Case 5 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList06)
                Case 6 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList07)
                Case 7 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList08)
                Case 8 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList09)
                Case 9 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList10)
                Case 10 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList11)
                Case 11 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList12)
                Case 12 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList13)
                Case 13 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList14)
                Case 14 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList15)
                Case 15 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList16)
                Case 16 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList17)
                Case 17 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList18)
                Case 18 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList19)
                Case 19 : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList20)
                Case Else : FP_GetLibraryList = FP_GetArrayFromCollection(.LibraryList01)
            End Select
        End With
    End Function
    '==================================================================================================
    ' METHOD :: FP_GetArrayFromCollection
    Private Function FP_GetArrayFromCollection(ByVal tblCol As Collections.Specialized.StringCollection) As String()
        ' Copies the collection into an array of the same length, in enumeration order.
        Dim ix As Integer = 0
        ' An empty collection gives a zero-length array, since Dim tblList(-1) declares no elements.
        Dim tblList(tblCol.Count - 1) As String
        With tblCol.GetEnumerator
            While .MoveNext
                tblList(ix) = .Current
                ix += 1
            End While
        End With
        Return tblList
    End Function

	'==================================================================================================
    ' METHOD :: GP_SetLibraryTitle
    Private Sub GP_SetLibraryTitle(ByVal intIndex As Integer, ByVal strTitle As String)
        ' Writes a slot's title to the settings and resets that slot's resume index to -1; an
        ' empty title is what hides the slot in the menu. intIndex must lie from 0 to 19 for the
        ' resume index array.
        With My.Settings
            Select Case intIndex
                Case 0 : .LibraryTitle01 = strTitle
                Case 1 : .LibraryTitle02 = strTitle
                Case 2 : .LibraryTitle03 = strTitle
                Case 3 : .LibraryTitle04 = strTitle
                Case 4 : .LibraryTitle05 = strTitle
                Case 5 : .LibraryTitle06 = strTitle
                Case 6 : .LibraryTitle07 = strTitle
                Case 7 : .LibraryTitle08 = strTitle
                Case 8 : .LibraryTitle09 = strTitle
                Case 9 : .LibraryTitle10 = strTitle
                Case 10 : .LibraryTitle11 = strTitle
                Case 11 : .LibraryTitle12 = strTitle
                Case 12 : .LibraryTitle13 = strTitle
                Case 13 : .LibraryTitle14 = strTitle
                Case 14 : .LibraryTitle15 = strTitle
                Case 15 : .LibraryTitle16 = strTitle
                Case 16 : .LibraryTitle17 = strTitle
                Case 17 : .LibraryTitle18 = strTitle
                Case 18 : .LibraryTitle19 = strTitle
                Case 19 : .LibraryTitle20 = strTitle
            End Select
        End With
        g_tblLibraryCurrIndex(intIndex) = -1
    End Sub
    '==================================================================================================
    ' METHOD :: GP_SetLibraryList
    Private Sub GP_SetLibraryList(ByVal intIndex As Integer, ByVal tblList() As String)
        ' Replaces a slot's path list; an index outside 0 to 19 changes nothing.
        With My.Settings
            Select Case intIndex
                Case 0 : GP_SetLibraryListSUB(.LibraryList01, tblList)
                Case 1 : GP_SetLibraryListSUB(.LibraryList02, tblList)
                Case 2 : GP_SetLibraryListSUB(.LibraryList03, tblList)
                Case 3 : GP_SetLibraryListSUB(.LibraryList04, tblList)
                Case 4 : GP_SetLibraryListSUB(.LibraryList05, tblList)
                Case 5 : GP_SetLibraryListSUB(.LibraryList06, tblList)
                Case 6 : GP_SetLibraryListSUB(.LibraryList07, tblList)
                Case 7 : GP_SetLibraryListSUB(.LibraryList08, tblList)
                Case 8 : GP_SetLibraryListSUB(.LibraryList09, tblList)
                Case 9 : GP_SetLibraryListSUB(.LibraryList10, tblList)
                Case 10 : GP_SetLibraryListSUB(.LibraryList11, tblList)
                Case 11 : GP_SetLibraryListSUB(.LibraryList12, tblList)
                Case 12 : GP_SetLibraryListSUB(.LibraryList13, tblList)
                Case 13 : GP_SetLibraryListSUB(.LibraryList14, tblList)
                Case 14 : GP_SetLibraryListSUB(.LibraryList15, tblList)
                Case 15 : GP_SetLibraryListSUB(.LibraryList16, tblList)
                Case 16 : GP_SetLibraryListSUB(.LibraryList17, tblList)
                Case 17 : GP_SetLibraryListSUB(.LibraryList18, tblList)
                Case 18 : GP_SetLibraryListSUB(.LibraryList19, tblList)
                Case 19 : GP_SetLibraryListSUB(.LibraryList20, tblList)
            End Select
        End With
    End Sub
    '==================================================================================================
    Private Sub GP_SetLibraryListSUB(ByRef objLibraryList As Collections.Specialized.StringCollection, ByVal tblList() As String)
        ' The setting is passed ByRef as a property, so Visual Basic writes the new collection
        ' back to the setting when this returns. A Nothing or empty array stores an empty
        ' collection.
        Dim objtmp As Collections.Specialized.StringCollection = New Collections.Specialized.StringCollection
        With objtmp
            .Clear()
            If Not tblList Is Nothing AndAlso tblList.Length Then
                .AddRange(tblList)
            End If
        End With
        objLibraryList = objtmp
    End Sub
	'==================================================================================================
    ' METHOD :: GP_SetLibraryMenu
    Private Sub GP_SetLibraryMenu()
        ' Shows each slot that has a title, hides the empty ones, and checks the current slot.
        Dim tblTitle As String() = FP_GetLibraryTitles()
        For ixTitle As Integer = 0 To 19
            With g_tblLibraryMenu(ixTitle)
                .Text = tblTitle(ixTitle)
                .Visible = (tblTitle(ixTitle).Length <> 0)
                .Checked = (ixTitle = g_tblCurrLibIndex)
            End With
        Next
    End Sub
    '==================================================================================================
    ' METHOD :: FP_GetLibraryTitles
    Private Function FP_GetLibraryTitles() As String()
        ' The twenty titles in slot order; index i holds LibraryTitle number i+1.
        With My.Settings
            FP_GetLibraryTitles = New String() {.LibraryTitle01, .LibraryTitle02, .LibraryTitle03, .LibraryTitle04, .LibraryTitle05, _
            .LibraryTitle06, .LibraryTitle07, .LibraryTitle08, .LibraryTitle09, .LibraryTitle10, _
            .LibraryTitle11, .LibraryTitle12, .LibraryTitle13, .LibraryTitle14, .LibraryTitle15, _
            .LibraryTitle16, .LibraryTitle17, .LibraryTitle18, .LibraryTitle19, .LibraryTitle20}
        End With
    End Function
    '==================================================================================================
    ' METHOD :: GP_ShowLibrary
    Private Sub GP_ShowLibrary(ByVal intTag As Integer)
        ' Finds the slot whose tag was clicked, makes it current, and loads its saved paths as a
        ' new list; GP_SetRootPath then resumes at the slot's saved position in sequential mode.
        For ix As Integer = 0 To 19
            If g_tblLibraryTag(ix) = intTag Then
                g_tblCurrLibIndex = ix
                g_tblLibraryMenu(ix).Checked = True
                Dim tblDrags() As String = FP_GetLibraryList(ix)
                GP_GetDragFiles(tblDrags, False)
                Exit Sub
            End If
        Next
    End Sub
    '==================================================================================================
    ' METHOD :: GP_EntryTimerFree
    Private Sub GP_EntryTimerFree()
        ' Shows the interval dialog with the current interval in whole seconds; CInt rounds half
        ' to even, so 2500 ms shows as 2. A running slideshow pauses while the dialog is open.
        ' Only a confirmed result changes the interval, and it also starts the slideshow when
        ' there is a list.
        Using dlgSetIntervals As New dlgSetInterval
            With dlgSetIntervals
                .prpInterval = CInt(g_intTimerInterval / 1000)
                If g_swTimerEnabled Then Timer1.Stop()
                .TopMost = True
                .ShowDialog(Me)
                If g_swTimerEnabled Then Timer1.Start()
                If Not .prpResult Then Exit Sub
                g_intTimerInterval = .prpInterval * 1000
                Timer1.Interval = g_intTimerInterval
                If g_tblFileMAX >= 0 Then
                    g_swTimerEnabled = True
                    Timer1.Enabled = True
                End If
            End With
        End Using
    End Sub
    '==================================================================================================
    ' METHOD :: GP_AppendLibrary
    Private Sub GP_AppendLibrary()
        ' The dialog receives the current slot and title and reports whether a new library was
        ' asked for and which slot it takes. A new library, or an existing current one, gets the
        ' title and the current raw paths. With no current library and no new one asked for,
        ' nothing is stored.
        Dim strTitle As String = String.Empty
        Using dlgStoreLibrary As dlgSaveLibrary = New dlgSaveLibrary
            With dlgStoreLibrary
                .prpCurrLibIndex = g_tblCurrLibIndex
                .prpTitle = FP_GetLibraryTitle(g_tblCurrLibIndex)
                If g_swTimerEnabled Then Timer1.Stop()
                .TopMost = True
                .ShowDialog(Me)
                If g_swTimerEnabled Then Timer1.Start()
                If Not .prpResult Then Exit Sub
                strTitle = .prpTitle
                If .prpNewLibrary Then
                    g_tblCurrLibIndex = .prpCurrLibIndex
                    GP_SetLibraryTitle(g_tblCurrLibIndex, strTitle)
                    GP_SetLibraryList(g_tblCurrLibIndex, g_tblDragItem)
                    With g_tblLibraryMenu(g_tblCurrLibIndex)
                        .Text = strTitle
                        .Visible = True
                        .Checked = True
                    End With
                ElseIf g_tblCurrLibIndex >= 0 Then
                    GP_SetLibraryTitle(g_tblCurrLibIndex, strTitle)
                    GP_SetLibraryList(g_tblCurrLibIndex, g_tblDragItem)
                    With g_tblLibraryMenu(g_tblCurrLibIndex)
                        .Text = strTitle
                        .Visible = True
                        .Checked = True
                    End With
                End If
            End With
        End Using
    End Sub
    '==================================================================================================
    ' METHOD :: GP_DeleteLibrary
    Private Sub GP_DeleteLibrary()
        ' Empties the current slot, then also discards the list on screen and the saved list,
        ' returning to the empty state.
        If g_tblCurrLibIndex < 0 Then Exit Sub
        GP_SetLibraryTitle(g_tblCurrLibIndex, String.Empty)
        GP_SetLibraryList(g_tblCurrLibIndex, Nothing)
        g_tblCurrLibIndex = -1
        GP_ClearListJpeg()
    End Sub
    '==================================================================================================
    ' METHOD :: GP_ClearLibrary
    Private Sub GP_ClearLibrary()
        ' After a Yes, all twenty slots lose their title and list, and the current list is cleared
        ' as well.
        Dim strMessage As String = "ライブラリの全リストを消去します。" & vbCrLf & vbCrLf
        strMessage &= "よろしいですね？"
        If MessageBox2.DialogShow(Me, strMessage, g_cnsTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            For ix As Integer = 0 To 19
                GP_SetLibraryTitle(ix, String.Empty)
                GP_SetLibraryList(ix, Nothing)
            Next
            g_tblCurrLibIndex = -1
            GP_ClearListJpeg()
        End If
    End Sub
    '==================================================================================================
    ' METHOD :: GP_LoadFileList
    Private Sub GP_LoadFileList()
        ' Restores the paths that GP_SaveFileList saved. A missing or empty saved list leaves the
        ' window empty. Option 0 asks first, option 1 loads directly, and option 2 discards the
        ' saved list; declining the question discards it too.
        g_tblDragItemMAX = -1
        ReDim g_tblDragItem(g_tblDragItemMAX)
        Dim intCount As Integer = -1
        ' If ListJPEG is Nothing, reading Count throws, and the Catch treats that as having no
        ' list.
        Try
            intCount = My.Settings.ListJPEG.Count
            If intCount <= 0 Then Exit Sub
        Catch
            Exit Sub
        End Try
        If g_swShowImageAtOnce = 0 Then
            If MessageBox2.DialogShow(Me, "前回保存されている画像リストから表示を続けますか？", g_cnsTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                GP_ClearListJpeg()
                Exit Sub
            End If
        ElseIf g_swShowImageAtOnce = 2 Then
            GP_ClearListJpeg()
            Exit Sub
        End If
        Dim ix As Integer = 0
        Dim intListMAX As Integer = intCount - 1
        Dim tblList(intListMAX) As String
        With My.Settings
            For ix = 0 To intListMAX
                tblList(ix) = .ListJPEG.Item(ix)
            Next
        End With
        ' The paths take the same route as a drop, so folders are rescanned and paths that no
        ' longer exist are dropped.
        GP_GetDragFiles(tblList, False)
    End Sub
    '==================================================================================================
	' METHOD :: GP_SetSortMode ソートモードセット
	Private Sub GP_SetSortMode(ByVal blnMode As Boolean)
		' Does nothing when the mode is unchanged. Otherwise g_tblFile is reordered in place and
		' the next image is shown: after a shuffle that is the first shuffled entry, and after a
		' return to sequential it is the image following the one that was showing.
		If blnMode = g_swShuffle Then Exit Sub
		Me.Timer1.Enabled = False
		g_swShuffle = blnMode
		If g_swShuffle = False Then
			GP_SortSequential()
		Else
			GP_SortShuffle()
		End If
		GP_ShowJPEG()
        Me.Timer1.Enabled = g_swTimerEnabled
        Application.DoEvents()
    End Sub
	'==================================================================================================
	' METHOD :: GP_SetWindowStyle ウィンドウスタイルセット
	Private Sub GP_SetWindowStyle(ByVal blnMode As Boolean)
		' Switches between bordered and borderless and redraws the current image in the new style.
		' The index is stepped back one so GP_ShowJPEG's advance lands on the same entry: 3
		' becomes 2, and 3 is shown again.
		If blnMode = g_swSimpleWindow Then Exit Sub
		Me.Timer1.Enabled = False
		If g_swSimpleWindow Then
			GP_ChangeToNormalWindow()
		Else
			GP_ChangeToSimpleWindow()
		End If
		g_swSimpleWindow = blnMode
		' While the window is borderless, square fitting on resize is off.
		g_swDuringSimpleWindow = blnMode
		g_tblFileIX -= 1
        If g_tblFileIX < -1 Then g_tblFileIX = -1
		GP_ShowJPEG()
		Me.Timer1.Enabled = g_swTimerEnabled
		g_swSimpleWindow_SV = g_swSimpleWindow
        ' GP_ChangeToNormalWindow leaves opacity at 1, so the chosen opacity is applied again
        ' here.
        Me.Opacity = g_dblOpacity
        Application.DoEvents()
    End Sub
	'==================================================================================================
    ' METHOD :: GP_SetWindowFromMinimised
	Private Sub GP_SetWindowFromMinimised(ByVal blnSimpleWindow As Boolean)
		' Acts only when the window is minimized or hidden in the tray. It shows the window,
		' restores the normal state, and then changes the style if the requested one differs.
		If Me.WindowState <> FormWindowState.Minimized AndAlso Me.Visible Then Exit Sub
		If g_swMinimizedInTaskTray Then
			Me.Visible = True
			Me.NotifyIcon1.Visible = False
		End If
		Me.WindowState = FormWindowState.Normal
		If blnSimpleWindow <> g_swSimpleWindow Then
			GP_SetWindowStyle(blnSimpleWindow)
		End If
	End Sub
	'==================================================================================================
	' METHOD :: GP_UpdContextMenu (ContextMenu flag update)
    Private Sub GP_UpdContextMenu()
        ' Refreshes every check mark, enabled state and visibility in the menu from the fields.
        ' The interval becomes a tag: 7000 ms gives 7, which is in the table, while 13000 ms gives
        ' 13, which is not, so the free-interval item 99 is checked.
        Dim intInterval As Integer = CInt(g_intTimerInterval / 1000)
        If Array.IndexOf(g_tblInterval, intInterval) < 0 Then intInterval = g_cnsTagIntervalFree
        ' Opacity becomes a tag the same way: 0.85 gives 185, the tag of the 85% item.
        Dim intOpacity As Integer = CInt(g_dblOpacity * 100 + 100)
        For Each itmUpd As Object In ContextMenuStrip1.Items
            If TypeOf itmUpd Is ToolStripMenuItem Then
                ' Tags are compared as Object against Integer through late binding; separators are
                ' left out by the type test.
                Dim Tag As Object = CType(itmUpd, ToolStripMenuItem).Tag
                If Tag = g_cnsTagForward OrElse Tag = g_cnsTagReverse Then
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagToTop Then
                    ' Going back to the first image is offered only for a sequential list.
                    itmUpd.Visible = (g_tblFileMAX >= 0) And Not g_swShuffle
                ElseIf Tag = g_cnsTagTimerStart Then
                    itmUpd.Checked = g_swTimerEnabled
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagTimerStop Then
                    itmUpd.Checked = Not g_swTimerEnabled
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagModeSeq Then
                    itmUpd.Checked = Not g_swShuffle
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagModeShuffle Then
                    itmUpd.Checked = g_swShuffle
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagWindowNormal Then
                    itmUpd.Checked = Not g_swSimpleWindow
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagWindowSimple Then
                    itmUpd.Checked = g_swSimpleWindow
                    itmUpd.Enabled = (g_tblFileMAX >= 0)
                ElseIf Tag = g_cnsTagTopMost Then
                    itmUpd.Checked = g_swTopMost
                ElseIf Tag = g_cnsTagTaskTray Then
                    itmUpd.Checked = g_swMinimizedInTaskTray
                ElseIf Tag = g_cnsTagShowToolTip Then
                    itmUpd.Checked = g_swShowToolTip
                ElseIf Tag = g_cnsTagFadeMode Then
                    itmUpd.Checked = g_swFadeMode

                End If
            End If
        Next
        ' Timer drop-down update
        For Each itmUpd As ToolStripMenuItem In g_objDropTimer.DropDownItems
            itmUpd.Checked = (itmUpd.Tag = intInterval)
        Next
        ' Opacity drop-down update
        For Each itmUpd As ToolStripMenuItem In g_objDropOpacity.DropDownItems
            itmUpd.Checked = (itmUpd.Tag = intOpacity)
        Next
        ' Library drop-down update
        Dim tblTitle As String() = FP_GetLibraryTitles()
        Dim cntTitle As Integer = 0
        For ixTitle As Integer = 0 To 19
            With g_tblLibraryMenu(ixTitle)
                .Text = tblTitle(ixTitle)
                .Visible = (tblTitle(ixTitle).Length <> 0)
                .Checked = (ixTitle = g_tblCurrLibIndex)
                If tblTitle(ixTitle).Length <> 0 Then cntTitle += 1
            End With
        Next
        ' Appending needs recorded paths, deleting needs a current library, and clearing needs at
        ' least one titled slot. The separator is not a ToolStripMenuItem, so the Else branch
        ' handles it.
        For Each itmUpd As Object In g_objDropLibrary.DropDownItems
            If TypeOf itmUpd Is ToolStripMenuItem Then
                With CType(itmUpd, ToolStripMenuItem)
                    Select Case .Tag
                        Case g_cnsTagAppendLibrary
                            .Enabled = (g_tblDragItemMAX >= 0)
                        Case g_cnsTagDeleteLibrary
                            .Enabled = (g_tblCurrLibIndex >= 0)
                        Case g_cnsTagClearLibrary
                            .Enabled = (cntTitle <> 0)
                    End Select
                End With
            ElseIf itmUpd.tag = g_cnsTagSeparateLibrary Then
                itmUpd.Visible = (cntTitle <> 0)
            End If
        Next
        ' Option drop-down update
        For Each itmUpd As Object In g_objDropOption.DropDownItems
            If TypeOf itmUpd Is ToolStripMenuItem Then
                With CType(itmUpd, ToolStripMenuItem)
                    Select Case .Tag
                        Case g_cnsTagOption1
                            .Checked = (g_swShowImageAtOnce = 0)
                        Case g_cnsTagOption2
                            .Checked = (g_swShowImageAtOnce = 1)
                        Case g_cnsTagOption3
                            .Checked = (g_swShowImageAtOnce = 2)
                        Case g_cnsTagOption4
                            .Checked = Not g_swShowSquareForm
                        Case g_cnsTagOption5
                            .Checked = g_swShowSquareForm
                    End Select
                End With
            End If
        Next
    End Sub
    '==================================================================================================
    ' METHOD :: GP_FormToSquare
    Private Sub GP_FormToSquare()
        ' Makes the client area square along the side the user changed most. Each delta is old
        ' minus new size, so subtracting it gives the new size. Dragging from 500x500 to 620x540
        ' gives deltas of -120 and -40; the width changed more, so the result is 620x620. A change
        ' on one side only uses that side, and no change leaves the size alone.
        Dim intResizeX As Integer = g_intClientSizeX - Me.ClientSize.Width
        Dim intResizeY As Integer = g_intClientSizeY - Me.ClientSize.Height
        If intResizeX Then
            If intResizeY Then
                If Math.Abs(intResizeX) >= Math.Abs(intResizeY) Then
                    g_intClientSizeX -= intResizeX
                    g_intClientSizeY = g_intClientSizeX
                Else
                    g_intClientSizeY -= intResizeY
                    g_intClientSizeX = g_intClientSizeY
                End If
            Else
                g_intClientSizeX -= intResizeX
                g_intClientSizeY = g_intClientSizeX
            End If
        ElseIf intResizeY Then
            g_intClientSizeY -= intResizeY
            g_intClientSizeX = g_intClientSizeY
        Else
            Exit Sub
        End If
        Me.ClientSize = New Size(g_intClientSizeX, g_intClientSizeY)
    End Sub
    '==================================================================================================
    ' METHOD :: GP_SetOption
    Private Sub GP_SetOption(ByVal intTag As Integer)
        ' Applies a startup option (0 asks, 1 loads at once, 2 ignores the saved list) or square
        ' versus free sizing. When either value changed, both are written to My.Settings at once.
        Dim swSaveShowImageAtOnce As Integer = g_swShowImageAtOnce
        Dim swSaveShowSquareForm As Boolean = g_swShowSquareForm
        Select Case intTag
            Case g_cnsTagOption1
                g_swShowImageAtOnce = 0
            Case g_cnsTagOption2
                g_swShowImageAtOnce = 1
            Case g_cnsTagOption3
                g_swShowImageAtOnce = 2
            Case g_cnsTagOption4
                g_swShowSquareForm = False
            Case g_cnsTagOption5
                g_swShowSquareForm = True
        End Select
        If g_swShowImageAtOnce <> swSaveShowImageAtOnce OrElse g_swShowSquareForm <> swSaveShowSquareForm Then
            With My.Settings
                .ShowImageAtOnce = g_swShowImageAtOnce
                .ShowSquareForm = g_swShowSquareForm
            End With
            ' Switching square mode returns to the bordered window and fits it once, since fitting
            ' works only in the bordered window.
            If g_swShowSquareForm <> swSaveShowSquareForm Then
                GP_SetWindowStyle(False)
                GP_FormToSquare()
            End If
            GP_UpdContextMenu()
        End If
    End Sub
    '==================================================================================================
	' METHOD :: GP_ChangeToSimpleWindow [Normal -> Simple]
    Private Sub GP_ChangeToSimpleWindow()
        ' Records the bordered window's location, its client size as g_SimpleSize with the size's
        ' height-to-width ratio, and the center the borderless window will keep.
        g_NormalLocation = Me.Location
        g_SimpleSize = Me.ClientSize
        g_dblHeightPerWidth = g_SimpleSize.Height / g_SimpleSize.Width
        g_CenterLocation.Y = g_NormalLocation.Y + (g_SimpleSize.Height \ 2)
        g_CenterLocation.X = g_NormalLocation.X + (g_SimpleSize.Width \ 2)
        ' The window is hidden while the border is removed. It is shown again where the old client
        ' area was, using a position computed from the caption and frame sizes before the border
        ' changed.
        Me.Visible = False
        Dim locSimple As Point = FP_GetSimpleLocation()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Size = g_SimpleSize
        Me.Location = locSimple
        Me.Visible = True
        ' Makes the first image in the borderless window appear without a fade.
        g_swFirstSimple = True
    End Sub
    '==================================================================================================
    ' METHOD :: GP_ChangeToNormalWindow [Simple -> Normal]
    Private Sub GP_ChangeToNormalWindow()
        ' Puts the bordered window back around g_SimpleSize, placed so its client area is centered
        ' where the borderless window was, at full opacity.
        Me.Visible = False
        Dim locFormNormal As Point = FP_GetNormalLocation()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ClientSize = g_SimpleSize
        Me.Location = locFormNormal
        Me.Opacity = 1
        Me.Visible = True
    End Sub
    '==================================================================================================
    ' METHOD :: GP_MakeDesktopShortcut
    Private Sub GP_MakeDesktopShortcut()
        ' If the desktop shortcut already exists, this offers to delete it and stops. Otherwise it
        ' asks, then creates a .lnk to this executable that uses the executable's first icon,
        ' pausing the slideshow meanwhile. Any failure is reported with the exception message.
        Try
            Dim strName As String = My.Application.Info.Title & ".lnk"
            Dim strPathName As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, strName)
            Dim strLinkTarget As String = Application.ExecutablePath
            If File.Exists(strPathName) Then
                If MessageBox2.DialogShow(Me, "デスクトップショートカットは既に作成されています。" & vbCrLf & vbCrLf & "このショートカットを削除しますか？", g_cnsTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Try
                        File.Delete(strPathName)
                    Catch ex As Exception
                        MessageBox2.DialogShow(Me, "デスクトップショートカットの削除に失敗しました。" & vbCrLf & ex.Message & vbCrLf & strPathName, _
                        g_cnsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try
                End If
                Exit Sub
            End If
            ' Display a dialog to confirm a shortcut is to be made on the desktop
            If MessageBox2.DialogShow(Me, "デスクトップショートカットを作成しますか？" & vbCrLf & _
            "表示名：" & My.Application.Info.Title & vbCrLf _
            & "作成先：" & strPathName & vbCrLf _
            & "リンク：" & strLinkTarget, _
            g_cnsTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            If Me.Timer1.Enabled Then Timer1.Enabled = False
            Dim shtLink As IWshRuntimeLibrary.IWshShortcut = (New IWshRuntimeLibrary.WshShellClass).CreateShortcut(strPathName)
            shtLink.TargetPath = strLinkTarget
            shtLink.WorkingDirectory = Application.StartupPath
            ' WindowStyle 1 starts the program in a normal window.
            shtLink.WindowStyle = 1
            shtLink.Description = My.Application.Info.Description
            shtLink.IconLocation = Application.ExecutablePath & ",0"
            shtLink.Save()
            System.Threading.Thread.Sleep(500)
            Application.DoEvents()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(shtLink)
            If g_swTimerEnabled AndAlso Not Me.Timer1.Enabled Then
                Me.Timer1.Enabled = True
            End If
        Catch ex As Exception
            Dim strMessage As String = "デスクトップショートカットの作成に失敗しました。" & vbCrLf & ex.Message
            MessageBox2.DialogShow(Me, strMessage, g_cnsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    '==================================================================================================
	' METHOD :: FP_GetCenterLocation
	Private Function FP_GetCenterLocation() As Point
		' Finds the center of the borderless window. That is its own center; for the bordered
		' window it is measured from where its client area starts. A result within 2 px of
		' g_CenterLocation on both axes returns the stored center: with a stored center of (500,
		' 400), a computed (501, 399) gives (500, 400).
		FP_GetCenterLocation = Me.Location
		If Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable Then
			FP_GetCenterLocation = FP_GetSimpleLocation()
		End If
		FP_GetCenterLocation.Y += (Me.Height \ 2)
		FP_GetCenterLocation.X += (Me.Width \ 2)
		If FP_GetCenterLocation.Y <= g_CenterLocation.Y + 2 AndAlso FP_GetCenterLocation.Y >= g_CenterLocation.Y - 2 AndAlso _
		FP_GetCenterLocation.X <= g_CenterLocation.X + 2 AndAlso FP_GetCenterLocation.X >= g_CenterLocation.X - 2 Then
			FP_GetCenterLocation = g_CenterLocation
		End If
    End Function
    '==================================================================================================
    ' METHOD :: FP_GetSimpleLocation
    Private Function FP_GetSimpleLocation() As Point
        ' Where the bordered window's client area starts on screen: the location moved right by
        ' the frame width and down by the caption plus frame height. Location (100, 100) with
        ' caption 23 and frame 4 by 4 gives (104, 127).
        FP_GetSimpleLocation = Me.Location()
        FP_GetSimpleLocation.Y += g_CaptionHeight + g_FrameBorderHeight
        FP_GetSimpleLocation.X += g_FrameBorderWidth
    End Function
    '==================================================================================================
    ' METHOD :: FP_GetNormalLocation
    Private Function FP_GetNormalLocation() As Point
        ' Reverses the borderless placement: from the current center, subtract half of
        ' g_SimpleSize to get the client origin, then the caption and frame sizes to get the
        ' bordered window's location, which is then checked against the screens.
        FP_GetNormalLocation = FP_GetCenterLocation()
        FP_GetNormalLocation.Y -= g_SimpleSize.Height \ 2
        FP_GetNormalLocation.X -= g_SimpleSize.Width \ 2
        FP_GetNormalLocation.Y -= g_CaptionHeight + g_FrameBorderHeight
        FP_GetNormalLocation.X -= g_FrameBorderWidth
        FP_GetNormalLocation = FP_GetFormLocation(FP_GetNormalLocation)
    End Function
    '==================================================================================================
    ' METHOD :: FP_GetFormLocation
    Private Function FP_GetFormLocation(ByVal SavedLocation As Point) As Point
        ' Keeps a location only if the point 200 px right of it and 20 px below it lies in some
        ' screen's working area, and returns (50, 50) otherwise. On a single screen starting at x
        ' = 0, the location (-500, 100) tests (-300, 120), which is outside, so (50, 50) is used.
        Dim locChk As Point = New Point(SavedLocation.X + 200, SavedLocation.Y + 20)
        Dim swCheck As Boolean = False
        For Each objScreen As Screen In Screen.AllScreens
            With objScreen.WorkingArea
                If locChk.X >= .Left AndAlso locChk.X < .Left + .Width AndAlso _
               locChk.Y >= .Top AndAlso locChk.Y < .Top + .Height Then
                    swCheck = True
                    Exit For
                End If
            End With
        Next
        If swCheck Then
            Return SavedLocation
        Else
            Return New Point(50, 50)
        End If
    End Function
    '==================================================================================================
	' METHOD :: GP_FadeIn Fade In
    Private Sub GP_FadeIn()
        ' Raises opacity from 0 to g_dblOpacity in steps of g_dblOpacityDiff, refreshing after
        ' each step, and ends exactly on the target. The first ten fade-ins after a list load are
        ' timed. The first of them always rescales the step by its time over 1000. Later ones
        ' rescale it only when they took longer than 1000 ms and came closer to that than the best
        ' so far, which makes the step larger.
        Dim dblOpacity As Double = 0
        Dim sttStart As Date
        If g_intCntFadein < g_cnsCntCheckOpacityDiff Then
            g_intCntFadein += 1
            sttStart = Now
        End If
        Do While dblOpacity < g_dblOpacity
            Me.Opacity = dblOpacity
            Me.Refresh()
            dblOpacity += g_dblOpacityDiff
        Loop
        Me.Opacity = g_dblOpacity
        Me.Refresh()
        Application.DoEvents()
        ' When this fade was not timed, sttStart keeps its default value and the adjustment is
        ' skipped.
        If g_intCntFadein <= g_cnsCntCheckOpacityDiff AndAlso sttStart <> Nothing Then
            Dim totaltime As Integer = CInt((Now - sttStart).TotalMilliseconds)
            Dim intDiff As Integer = Math.Abs(g_cnsFadeTime - totaltime)
            If (intDiff < g_intFadeinDiff AndAlso _
            totaltime > g_cnsFadeTime) OrElse g_intCntFadein = 1 Then
                g_intFadeinDiff = intDiff
                g_intFadeinTime = totaltime
                ' The step that was timed is scaled. Example: if a fade with the base step of 0.057
                ' timed 2000 ms, the step becomes 0.057*2000/1000 = 0.114, halving the number of
                ' steps. At full opacity the base step takes about 18 steps.
                g_dblOpacityDiff = g_dblOpacityDiff * g_intFadeinTime / g_cnsFadeTime
            End If
        End If
    End Sub
    '==================================================================================================
	' METHOD :: GP_FadeOut Fade Out
    Private Sub GP_FadeOut()
        ' Lowers opacity from the target in the same steps until the next step would reach 0 or
        ' below. The window is left at the last positive value, and the fade-in that follows
        ' starts from 0.
        Dim dblOpacity As Double = g_dblOpacity
        Do While dblOpacity > 0
            Me.Opacity = dblOpacity
            Me.Refresh()
            dblOpacity -= g_dblOpacityDiff
        Loop
    End Sub
    '==================================================================================================
    ' METHOD :: GP_ClearListJpeg
    Private Sub GP_ClearListJpeg()
        ' Forgets the current list entirely: the library choice, the saved ListJPEG, the recorded
        ' paths and the displayed images.
        g_tblCurrLibIndex = -1
        My.Settings.ListJPEG.Clear()
        g_tblDragItemMAX = -1
        ReDim g_tblDragItem(g_tblDragItemMAX)
        GP_SetInitialMode()
    End Sub
    '==================================================================================================
    ' METHOD :: FP_GetResultAppendMessage
    Private Function FP_GetResultAppendMessage() As System.Windows.Forms.DialogResult
        ' Yes means append to the current list and No means start a new one; callers treat Cancel
        ' as doing nothing.
        Return MessageBox2.DialogShow(Me, "ドラッグした画像リストは既存の画像リストに追加しますか？" & _
                                                    vbCrLf & "「はい」を選択すると追加されます。" & vbCrLf & _
                                                    "「いいえ」を選択すると新規画像リストが作成されます。", g_cnsTitle, _
                                                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function
    '==================================================================================================
    ' METHOD :: GP_ShowToolTip
    Private Sub GP_ShowToolTip()
        ' Puts the current image's information on the visible box, or removes it, according to the
        ' menu toggle.
        If g_swShowToolTip Then
            ToolTip1.SetToolTip(g_currPictureBox, g_strToolTipText)
        Else
            ToolTip1.SetToolTip(g_currPictureBox, Nothing)
        End If
    End Sub
    '==================================================================================================
    ' METHOD :: GP_ShowHelp (ContextMenu)
    Private Sub GP_ShowHelp()
        ' The document is expected next to the program; a failure to open it is reported with the
        ' exception message.
        Dim strPath As String = My.Application.Info.DirectoryPath
        Try
            ' Mono's Process.Start opens no document on Unix (it tries to run the file itself), so
            ' the text is handed to the desktop's opener there.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", """" & Path.Combine(strPath, g_cnsDocumentFile) & """")
            Else
                Process.Start(Path.Combine(strPath, g_cnsDocumentFile))
            End If
        Catch ex As Exception
            MessageBox2.DialogShow(Me, ex.Message, g_cnsTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    '==================================================================================================
    ' METHOD :: GP_ShowVersion (ContextMenu)
    Private Sub GP_ShowVersion()
        ' Centers the version dialog over the window when the window is on screen, or on the
        ' screen when the window is minimized or hidden. The dialog is shown modeless and is owned
        ' by this form.
        Dim objVersion As New dlgShowVersion
        If Me.WindowState = FormWindowState.Normal AndAlso Me.Visible Then
            objVersion.StartPosition = FormStartPosition.Manual
            objVersion.Top = Me.Top + ((Me.Height - objVersion.Height) \ 2)
            objVersion.Left = Me.Left + ((Me.Width - objVersion.Width) \ 2)
        Else
            objVersion.StartPosition = FormStartPosition.CenterScreen
        End If
        objVersion.Show(Me)
    End Sub
    '==================================================================================================
	' METHOD :: GetDragFiles ドラッグ&ドロップファイルセット
	Friend Sub GetDragFiles(ByVal tblDrags() As String)
		' Friend entry point that takes a set of paths. When a list exists it asks the same append
		' question as a drop, and Cancel does nothing. A new list never resumes a library.
		If g_tblFileMAX >= 0 Then
			Select Case FP_GetResultAppendMessage()
				Case Windows.Forms.DialogResult.Yes
					GP_GetDragFiles(tblDrags, True)
				Case Windows.Forms.DialogResult.No
					g_tblCurrLibIndex = -1
					GP_GetDragFiles(tblDrags, False)
			End Select
		Else
			g_tblCurrLibIndex = -1
			GP_GetDragFiles(tblDrags, False)
		End If
    End Sub

End Class
