Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        ' Shown while the main form is built. Load closes it before its first dialog and once
        ' the main form shows.
        pv_frmStartUp.Label1.Text = "Xam2017を起動しています。しばらくお待ちください。"
        pv_frmStartUp.Show()
        pv_frmStartUp.Refresh()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose() is called from code. On the finalizer path it is
        ' False, and other managed objects must not be touched then.
        If disposing Then
            ' components stays Nothing when the designer added no non-visual components, so it is
            ' checked before Dispose is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form must always be disposed, whichever path is taken, so it releases its own
        ' window handle and controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。

#End Region

    ''' <summary>
    ''' Created as soon as frmMain is constructed; New shows it.
    ''' </summary>
    Private pv_frmStartUp As New frmStartUp

    Private pv_bAllowDragDrop As Boolean = False  ' Allow Drag除去用ﾌﾗｸﾞ
    ''' <summary>
    ''' Starts as an empty node rather than Nothing, so reading it before any drag begins does not
    ''' fail on a null reference.
    ''' </summary>
    Private pv_TvnSelectedNode As New Windows.Forms.TreeNode  ' Drag Drop対象元Node
    ''' <summary>
    ''' Like the drag source, this starts as an empty node, so it is never Nothing before the first
    ''' edit.
    ''' </summary>
    Private pv_TvnBeforeEditNode As New Windows.Forms.TreeNode  ' 編集される選択中のNode

    ''' <summary>
    ''' Stays 0 until a real height is recorded, so code that scales from it must allow for a zero
    ''' base.
    ''' </summary>
    Private pv_iSearchTreeBaseHeight As Integer = 0

    Private pv_iPrevRowBef As Integer = 0                               ' Row移動前値保持用

    Private pv_bMultiRowAccessed As Boolean = False

    Private pv_sJKOptionKEYWORD1 As String = "" '日本英語オプション検索キーワード１
    Private pv_sJKOptionKEYWORD2 As String = "" '日本英語オプション検索キーワード２
    Private pv_sJKOptionKEYWORD3 As String = "" '日本英語オプション検索キーワード３
    Private pv_sJKOptionKEYWORD4 As String = "" '日本英語オプション検索キーワード４

    Private nSakuinBold As Integer = 0

End Class
