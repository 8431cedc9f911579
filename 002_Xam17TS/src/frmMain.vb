' Declares the controls and form-level state of the main window: menus, a toolbar panel, left,
' middle and right panels, two clsDataGridEx grids, a TreeView, search-condition tab pages and a
' RichTextBoxEx preview. Every control field is Friend WithEvents, so other code in the assembly
' can reach it, and handlers bound with Handles follow whichever instance the field currently
' holds. Constants alongside the controls supply the pieces for building condition labels, toggle
' tooltip texts and grid column positions. Array fields hold list data for the Sakuin, NewBunrui,
' Daigaku50 and Tiiki searches.
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports RichTextBoxExLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '-- menu --
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' These menu items have only numbered names. Because they are WithEvents, assigning a new
    ''' MenuItem to one of these fields moves its Handles-bound handlers to the new instance, and
    ''' the old item stops raising them.
    ''' </summary>
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTOption As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    '-- toolbar --
    Friend WithEvents PanelToolBar As System.Windows.Forms.Panel
    '-- status bar --
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    '-- left panel --
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelLeftBtm As System.Windows.Forms.Panel
    '-- right panel --
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    '-- mid panel --
    Friend WithEvents PanelMid As System.Windows.Forms.Panel
    ''' <summary>
    ''' A WinForms Splitter resizes the control docked just before it on the same edge. If splMidMid
    ''' sits between PanelMidTop and PanelMidBtm, the docking order of these three decides which
    ''' panel the user's drag resizes.
    ''' </summary>
    Friend WithEvents PanelMidTop As System.Windows.Forms.Panel
    Friend WithEvents splMidMid As System.Windows.Forms.Splitter
    Friend WithEvents PanelMidBtm As System.Windows.Forms.Panel
    Friend WithEvents PanelWel As System.Windows.Forms.Panel
    Friend WithEvents MenuEPreView As System.Windows.Forms.MenuItem
    '-- right panel --
    Friend WithEvents btnShowIchiranTable_ As System.Windows.Forms.Button
    Friend WithEvents PanelRightBtm As System.Windows.Forms.Panel
    Friend WithEvents PanelRightTop As System.Windows.Forms.Panel
    '-- tooltip --
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip


    ''' <summary>
    ''' dgWel and dgResult are both of type clsDataGridEx. pv_iActiveGrid records which of the two
    ''' is current.
    ''' </summary>
    Friend WithEvents dgWel As DataGridExLib.clsDataGridEx
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    Friend WithEvents txtPreTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblGakka As System.Windows.Forms.Label
    Friend WithEvents lblNittei As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui8 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui4 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui7 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui3 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui6 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui2 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui5 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiBunrui1 As System.Windows.Forms.Label
    Friend WithEvents lblMdsiKaitou As System.Windows.Forms.Label
    Friend WithEvents lblMdsiNanido As System.Windows.Forms.Label
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents PanelResult As System.Windows.Forms.Panel
    Friend WithEvents PanelRecord As System.Windows.Forms.Panel
    Friend WithEvents dgResult As DataGridExLib.clsDataGridEx
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnMakeTest As System.Windows.Forms.Button
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents btnMovePre As System.Windows.Forms.Button
    Friend WithEvents txtRecCount As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMaxRecCount As System.Windows.Forms.Label
    Friend WithEvents btnPutTray As System.Windows.Forms.Button
    Friend WithEvents btnAllChecked As System.Windows.Forms.Button
    Friend WithEvents btnAllUnChecked As System.Windows.Forms.Button
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents btnDispWpAppAll As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDispWpApp As System.Windows.Forms.Button
    Friend WithEvents btnDispText As System.Windows.Forms.Button
    Friend WithEvents btnDispPDF As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ContextMenu_TreeView offers Kakunou, DeleteNode and NameChg items. tvHistory is the only
    ''' TreeView field declared on this form.
    ''' </summary>
    Friend WithEvents ContextMenu_TreeView As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuTrVw_Kakunou As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTrVw_DeleteNode As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTrVw_NameChg As System.Windows.Forms.MenuItem
    Friend WithEvents lblTitleKanihyouji As System.Windows.Forms.Label
    Friend WithEvents MenuHVersion As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenPDF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenWord As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenIchitaro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFOpenLib As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditPDF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEEditDoc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTool As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTMakeTest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTAddTest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTInstData As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHAtFirst As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHTut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHPDFManual As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHUserRegist As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If these two dialogs are reused across menu actions, any Filter, InitialDirectory or
    ''' FileName set for one action stays in place until the next action overwrites it.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuTHistoryExp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTHistoryInp As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' This is System.Timers.Timer, not the Forms timer. Its Elapsed event runs on a thread-pool
    ''' thread unless SynchronizingObject is set, so a handler that touches controls needs
    ''' SynchronizingObject or Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents MenuHUserKey As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTWebUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' There are eight txtBunrui boxes, matching the eight lblMdsiBunrui labels above. txtNittei,
    ''' txtGakubu, txtNanido and txtKaitoHousiki pair with lblNittei, lblGakka, lblMdsiNanido and
    ''' lblMdsiKaitou.
    ''' </summary>
    Friend WithEvents txtNittei As System.Windows.Forms.TextBox
    Friend WithEvents txtGakubu As System.Windows.Forms.TextBox
    Friend WithEvents txtNanido As System.Windows.Forms.TextBox
    Friend WithEvents txtKaitoHousiki As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui4 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui5 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui6 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui7 As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui8 As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    ''' <summary>
    ''' ContextMenu_Result and ContextMenu_Tray mirror each other: both carry PDF, Text, WpTan and
    ''' WpAll items. The result menu adds TrayIn and CheckOn/CheckOff, while the tray menu adds
    ''' TrayDel.
    ''' </summary>
    Friend WithEvents ContextMenu_Result As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuResult_TrayIn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_CheckOn As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_CheckOff As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_PDF As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_Text As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpTan As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuResult_WpAll As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_Tray As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenuTray_TrayDel As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTray_PDF As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTray_Text As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTray_WpTan As System.Windows.Forms.MenuItem
    Friend WithEvents conMenuTray_WpAll As System.Windows.Forms.MenuItem
    Friend WithEvents lblBikou As System.Windows.Forms.Label
    Friend WithEvents txtBikou As System.Windows.Forms.TextBox
    Friend WithEvents PanelSearchTreeBase As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewControl As System.Windows.Forms.Panel



#Region "画面: 問題表示専用へ追加"



#End Region

    '-- 画面: 履歴表示専用へ追加 --


    '-- 画面: 検索条件 --

    Friend WithEvents btnJKMondaiNaiyou As System.Windows.Forms.Button
    Friend WithEvents lblSyoubunrui As System.Windows.Forms.Label
    Friend WithEvents lblCyubunrui As System.Windows.Forms.Label
    Friend WithEvents lblDaibunrui As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSlctKamoku As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' If these seven radio buttons are children of GroupBoxSlctKamoku, WinForms lets only one of
    ''' them be checked at a time. Radio buttons in any other container would not be exclusive with
    ''' them.
    ''' </summary>
    Friend WithEvents rdoKamoku_7 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_6 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKamoku_1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each *Not check box sits beside a search control: MondaiNaiyou, Nanido and Kaitou.
    ''' STR_TREENOT and STR_TREENOTEND below wrap a label as NOT(...).
    ''' </summary>
    Friend WithEvents chkJKMondaiNaiyouNot As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lblJKNanidoNot As System.Windows.Forms.Label
    Friend WithEvents lboxJKNanido As System.Windows.Forms.ListBox
    Friend WithEvents chkJKNanidoNot As System.Windows.Forms.CheckBox
    Friend WithEvents btnJKNanido As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lblJKKaitouNot As System.Windows.Forms.Label
    Friend WithEvents chkJKKaitouNot As System.Windows.Forms.CheckBox
    Friend WithEvents btnJKKaitou As System.Windows.Forms.Button
    Friend WithEvents lboxJKKaitou As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents btnJKGakubu As System.Windows.Forms.Button
    Friend WithEvents cmbJKBunya As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbJKKeitou As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents btnJKKouki As System.Windows.Forms.Button
    Friend WithEvents btnJKZenki As System.Windows.Forms.Button
    Friend WithEvents btnJK_C As System.Windows.Forms.Button
    Friend WithEvents btnJK_B As System.Windows.Forms.Button
    Friend WithEvents btnJK_A As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents btnJKMar As System.Windows.Forms.Button
    Friend WithEvents btnJKFeb As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents btnJKJan As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnTiiki As System.Windows.Forms.Button
    Friend WithEvents cmbJKTodoufuken As System.Windows.Forms.ComboBox
    Friend WithEvents cmbJKchiiki As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents cmbJKKana As System.Windows.Forms.ComboBox
    Friend WithEvents cmbJKKanaGyou As System.Windows.Forms.ComboBox
    Friend WithEvents btnJKDaigaku As System.Windows.Forms.Button

#Region "問題検索タブ"

    Friend WithEvents PanelLeftTop As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnJKBack2 As System.Windows.Forms.Button
    Friend WithEvents btnClearJoken2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

#End Region

    Friend WithEvents MenuTRebuildDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHSystemInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents rtxtKaniHyouji As RichTextBoxExLib.clsRichTextBoxEx


    '-- 学習結果 --
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The year boxes skip 2004 and 2005, so a loop over years 2000 to 2011 cannot assume a
    ''' matching field exists for every year.
    ''' </summary>
    Friend WithEvents chkJKNendo2011 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2010 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2009 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2008 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2007 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2006 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2000 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2001 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2002 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJKNendo2003 As System.Windows.Forms.CheckBox

    Friend WithEvents MenuTResultExp As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Both flags are Const False, so any test on them is fixed at compile time, and turning one on
    ''' requires a rebuild.
    ''' </summary>
    Private Const DEBUG_INITSETUP As Boolean = False
    Private Const DEBUG_SUCCEEDDB As Boolean = False

    ''' <summary>
    ''' These constants are pieces for composing condition labels. For example, "a" &amp;
    ''' STR_TREEPAUSE &amp; "b" gives "a&gt;b", and STR_TREENOT &amp; "x" &amp; STR_TREENOTEND gives
    ''' "NOT(x)".
    ''' </summary>
    Private Const STR_TREEPAUSE As String = ">"
    Private Const STR_TREENOT As String = "NOT("
    Private Const STR_TREENOTEND As String = ")"
    ''' <summary>
    ''' The separator includes a space on each side, so joining "A" and "B" gives "A + B". Splitting
    ''' such a label back apart must use the full three-character string, not a bare "+".
    ''' </summary>
    Private Const STR_TREEORSEP As String = " + "
    ''' <summary>
    ''' Each free-text label opens with "[" and is closed by STR_TREEFREEEND. For example,
    ''' STR_TREEFREEMONDAI &amp; "abc" &amp; STR_TREEFREEEND gives "問題文 [abc]". A term that itself
    ''' contains "]" would make the closing bracket ambiguous when the label is parsed.
    ''' </summary>
    Private Const STR_TREEFREEDAIGAKU As String = "大学・学部" & " ["
    Private Const STR_TREEFREEMONDAI As String = "問題文 ["
    Private Const STR_TREEFREEMEMO As String = "メモ・備考・出典情報 ["
    Private Const STR_TREEFREEBUNRUI As String = "検索分類名" & " ["
    Private Const STR_TREEFREEEND As String = "]"
    ''' <summary>
    ''' STR_TREESAKUIN and STR_TREESAKUINEND follow the same open/close pattern as the free-text
    ''' labels, so "索引 [" &amp; term &amp; "]" forms an index label.
    ''' </summary>
    Private Const STR_TREESAKUIN As String = "索引 ["
    Private Const STR_TREESAKUINEND As String = "]"
    Private Const STR_ALLRECORDS As String = "全レコード"
    Private Const STR_ALLRECORDSJK As String = ""
    Private Const APPEND_ITEMWIDTH As Integer = 5

    ''' <summary>
    ''' The string ends with a period, so it is a name stem rather than a complete file name. It
    ''' needs an extension appended to it.
    ''' </summary>
    Private Const TMPL_PREVWP As String = "B5縦-無地."
    Private Const BUNRUI_NONE As String = ""

    ''' <summary>
    ''' Held as a compile-time constant, so changing the address means rebuilding the program.
    ''' </summary>
    Private Const URL_INFO As String = "https://www.publisher.example/user/xam2017/info.php"

    Private pv_sNowJK As String
#Region "画面: プレビュー対応"

    '問題プレビューの幅
    Private pv_iPreviewWidth As Integer
    ''' <summary>
    ''' The drop position is stored as two Strings, while pv_iWelMouseDownRow and
    ''' pv_iWelMouseDownCol are Integers. Comparing the drop position with the mouse-down position
    ''' therefore needs a conversion.
    ''' </summary>
    Private pv_sDropDownRow As String
    Private pv_sDropDownCol As String
    Private pv_sWhichDragFrom As String
    Private pv_iWelMouseDownRow As Integer
    Private pv_iWelMouseDownCol As Integer
    Private pv_sTvFullPath As String

#End Region


    ''' <summary>
    ''' An Integer field starts at 0, so until it is assigned it names neither grid.
    ''' </summary>
    Private pv_iActiveGrid As Integer                       'アクティブなDataGridを取得 1.DataGridWelcome, 2.DataGridResult
    ''' <summary>
    ''' An array field is Nothing until assigned, so reading its Length or an element before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private pv_sSTColumn() As String

    'グリッドのドラッグに使用する列
    Private pv_iSTMouseDownCol As Integer

    '画像を表示する列
    Private pv_sHensyu_Exist As String
    Private pv_sKaitou_Exist As String                                      'Ver6.0

    '--- ******************* ---
#Region "取得ファイル列設定 : SearchTree / GridResult用"
    ''' <summary>
    ''' pv_ciColumnFileID and pv_ciColumnKensakuJoken are fixed defaults, and pv_iColumnFileID and
    ''' pv_iColumnKensakuJoken are their mutable counterparts. With the defaults, the KensakuJoken
    ''' column (26) directly follows the FileID column (25).
    ''' </summary>
    Private Const pv_ciColumnFileID As Integer = 25
    Private Const pv_ciColumnKensakuJoken As Integer = 26
    Private Const pv_ciColumnDaimonID As Integer = 10
    Private pv_iColumnFileID As Integer
    Private pv_iColumnKensakuJoken As Integer
#End Region
    Private Const pv_ciNewBunruiOffset As Integer = 8       'Ver6.2
    '--- ******************* ---

    '問題プレビューの領域を広げる時に、検索条件の高さを変更する

    Private pv_grdPrevDataBef As DataGridExLib.clsDataGridEx
    'マルチ行を選択したかを判定する


    '変数 : ジャンプコード用
    '(jmpJKForwardWard 内で参照、これ以外のロジックで直接参照は廃止)
    '検索が実行されるたびに、検索文字列が突っ込まれる

    '変数 : 2017.03.13
    '変数に読み込んだキーがazのどれに該当するか保持


#Region "画面: 問題表示専用へ追加"
    'add new tips of tooltip
    Private Const TIPS_PREVSHOW As String = "プレビューエリアを閉じます"
    ''' <summary>
    ''' The tips come in pairs for toggle buttons. Each text describes the action the click will
    ''' take from the current state: the *SHOW tip says the area will close, and the *HIDE tip says
    ''' it will open.
    ''' </summary>
    Private Const TIPS_PREVHIDE As String = "プレビューエリアを開きます"
    Private Const TIPS_KANIMAX As String = "問題簡易表示を戻します"
    Private Const TIPS_KANIMIN As String = "問題簡易表示を広げます"
    Private Const TIPS_BTNLOCK As String = "書き込み可能にします"
    Private Const TIPS_BTNUNLOCK As String = "書き込み不可にします"
    Private Const TIPS_SRCHSHOW As String = "検索エリアを閉じます"
    Private Const TIPS_SRCHHIDE As String = "検索エリアを開きます"

#End Region

    Private Const SAKUIN_TOP_BOLD As Integer = 3        '最初に太字表示

    ''' <summary>
    ''' Like every array field here, these three start as Nothing. Code that reads them before they
    ''' are filled must test for Nothing first.
    ''' </summary>
    Private sJKSakuinListSearchName1() As String
    Private sJKSakuinListSearchName2() As String
    Private sJKSakuinListSearchName3() As String

    '新分類
    Private nJKNewBunruiListLevel() As Integer
    Private nJKNewBunruiListCode() As Integer
    Private nJKNewBunruiListName() As String

    '大学50音
    Private sJKDaigaku50ListUnivCode() As String
    Private sJKDaigaku50ListMoji As String

    '地域
    Private sJKTiikiListUnivCode() As String
    Private sJKTiikiListPref As String

End Class
