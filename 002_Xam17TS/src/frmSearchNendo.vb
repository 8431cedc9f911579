''' <summary>
''' Shows a table listing, for each year from 2017 down to 2000, whether that year's data can be
''' referenced and whether it can be searched, then lets the user acknowledge it or choose to
''' configure now. The Load handler builds the whole table into one label. The Closing handler
''' cancels every close until a button handler sets bFinished. Both buttons call
''' WriteRegistSearchNendo before closing, and btnConfigNow also sets pv_bConfigNow, which
''' IsConfigNow returns afterwards.
''' </summary>
Public Class frmSearchNendo
    ' フォームのシステムメニュー内にある関数を宣言する
    Private Declare Auto Function GetSystemMenu Lib "user32.dll" (ByVal hWnd As IntPtr, _
                                                 ByVal bRevert As Integer) As IntPtr
    Private Declare Auto Function RemoveMenu Lib "user32.dll" (ByVal hMenu As IntPtr, _
                                               ByVal nPosition As Integer, _
                                               ByVal wFlags As Integer) As Integer

    ' システムメニュー内の項目を消去するための定数群
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    ''' <summary>
    ''' Set only by the two button handlers, just before Me.Close. While it is False, the Closing
    ''' handler cancels any close, including the title-bar close button and Alt+F4.
    ''' </summary>
    Private bFinished As Boolean = False
    ''' <summary>
    ''' Becomes True only after btnConfigNow's handler gets past WriteRegistSearchNendo, and is
    ''' exposed through IsConfigNow.
    ''' </summary>
    Private pv_bConfigNow As Boolean = False

    ''' <summary>
    ''' Builds the table one row per year, newest year first. Each row looks up the year's directory
    ''' in strctMySubject.sDataDir at index year minus 2000, so 2017 uses index 17 and 2000 uses
    ''' index 0. The reference column shows ○ when IsExistDataDir returns True for that year and
    ''' directory, otherwise ×. The search column shows ○ only when that year's strctMySubject.b
    ''' flag is True. Full-width spaces from StrDup keep the marks under the header columns.
    ''' </summary>
    Private Sub frmSearchNendo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 「データ参照、検索が可能な年度」のメッセージをセット
        lblMessage.Text = "データ参照、検索が可能な年度" & vbCrLf & vbCrLf & _
                          StrDup(17, "　") & " データ参照　　検索"
        lblMessage.Text &= vbCrLf & "2017年度（平成29年度）　　　　　 " & _
            IIf(IsExistDataDir(2017, strctMySubject.sDataDir(17)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2017 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2016年度（平成28年度）　　　　　 " & _
            IIf(IsExistDataDir(2016, strctMySubject.sDataDir(16)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2016 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2015年度（平成27年度）　　　　　 " & _
            IIf(IsExistDataDir(2015, strctMySubject.sDataDir(15)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2015 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2014年度（平成26年度）　　　　　 " & _
            IIf(IsExistDataDir(2014, strctMySubject.sDataDir(14)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2014 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2013年度（平成25年度）　　　　　 " & _
            IIf(IsExistDataDir(2013, strctMySubject.sDataDir(13)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2013 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2012年度（平成24年度）　　　　　 " & _
            IIf(IsExistDataDir(2012, strctMySubject.sDataDir(12)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2012 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2011年度（平成23年度）　　　　　 " & _
            IIf(IsExistDataDir(2011, strctMySubject.sDataDir(11)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2011 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2010年度（平成22年度）　　　　　 " & _
            IIf(IsExistDataDir(2010, strctMySubject.sDataDir(10)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2010 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2009年度（平成21年度）　　　　　 " & _
            IIf(IsExistDataDir(2009, strctMySubject.sDataDir(9)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2009 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2008年度（平成20年度）　　　　　 " & _
            IIf(IsExistDataDir(2008, strctMySubject.sDataDir(8)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2008 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2007年度（平成19年度）　　　　　 " & _
            IIf(IsExistDataDir(2007, strctMySubject.sDataDir(7)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2007 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2006年度（平成18年度）　　　　　 " & _
            IIf(IsExistDataDir(2006, strctMySubject.sDataDir(6)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2006 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2005年度（平成17年度）　　　　　 " & _
            IIf(IsExistDataDir(2005, strctMySubject.sDataDir(5)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2005 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2004年度（平成16年度）　　　　　 " & _
            IIf(IsExistDataDir(2004, strctMySubject.sDataDir(4)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2004 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2003年度（平成15年度）　　　　　 " & _
            IIf(IsExistDataDir(2003, strctMySubject.sDataDir(3)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2003 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2002年度（平成14年度）　　　　　 " & _
            IIf(IsExistDataDir(2002, strctMySubject.sDataDir(2)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2002 = True, "○", "×")
        lblMessage.Text &= vbCrLf & "2001年度（平成13年度）　　　　　 " & _
            IIf(IsExistDataDir(2001, strctMySubject.sDataDir(1)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2001 = True, "○", "×")
        ' The 2000 row uses index 0, the lower end of the year-minus-2000 mapping used by every
        ' row above.
        lblMessage.Text &= vbCrLf & "2000年度（平成12年度）　　　　　 " & _
            IIf(IsExistDataDir(2000, strctMySubject.sDataDir(0)), "○", "×") & StrDup(5, "　") & _
            IIf(strctMySubject.b2000 = True, "○", "×")
        ' データ参照についてのメッセージ
        lblHint.Text = "・Xam2017では2017年度の問題データの参照が可能です" & vbCrLf & _
                       "・Xam2016～2000をお持ちの場合、その問題データをセットアップすることで、" & vbCrLf & _
                       "　その年度の問題データの参照も可能になります"

    End Sub

    Private Sub frmSearchNendo_Closing(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A close attempt made before bFinished is set is cancelled, so the form stays open until
        ' one of the button handlers closes it.
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' WriteRegistSearchNendo(False) is called only when the checkbox is ticked; otherwise
            ' nothing is written and the form just closes.
            If chkDontCare.Checked = True Then
                WriteRegistSearchNendo(False)
            End If
            ' This is set after the write. If WriteRegistSearchNendo throws, the empty Catch
            ' swallows the error, Close is never reached, and the form stays open with bFinished
            ' still False.
            bFinished = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnConfigNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigNow.Click
        Try
            ' Called with True whatever the checkbox state is. If it throws, the assignments below
            ' and Close are skipped, so IsConfigNow keeps returning False and the form stays open.
            WriteRegistSearchNendo(True)
            pv_bConfigNow = True
            bFinished = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Function IsConfigNow() As Boolean
        ' Returns False unless the btnConfigNow path finished. The field keeps its value after
        ' Close, so the caller can read it once the form has closed.
        IsConfigNow = pv_bConfigNow
    End Function
End Class
