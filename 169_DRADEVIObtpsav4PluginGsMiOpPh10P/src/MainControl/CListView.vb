' Extends the WinForms ListView with Win32 declarations and message constants for stopping header
' drags and clicks. It also adds a public event for select-all changes, whose handler takes a
' sender and CListViewAllItemSelectChangedEventArgs.
Imports DRADEVIO.bt.Util.DataConverter0000.DataConverter

Namespace MainControl
Partial Public Class CListView
    Inherits System.Windows.Forms.ListView

#Region " ヘッダーのドラッグ・クリック抑制 "
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function GetSysColor Lib "user32" (ByVal nIndex As Integer) As Integer
    Private Declare Function ImageList_Draw Lib "comctl32" (ByVal ImagrListHandle As Integer, ByVal List As Integer, ByVal DC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal Flag As Integer) As Integer


    '  ヘッダーのドラッグ抑制
    ' WM_NOTIFY と WM_LBUTTONUP を書き換えて、以下を実現しています。
    ' 1. アイテムクリックによるツールチップ非表示（これはヘッダー部分以外で起こっていました。）
    ' 2. ドラッグ中の残像表示を無効
    ' 3. ヘッダークリックの拒否

    Private Const WM_LBUTTONUP As Integer = &H202      ' マウスの左ボタンを離した
    Private Const WM_SETCURSOR As Integer = &H20       ' マウスを動かした
    Private Const CN_NOTIFY As Integer = &H204
    ''' <summary>
    ''' LVN_FIRST is -100 and begin-drag sits nine codes below it, so -100 - 9 = -109.
    ''' </summary>
    Private Const LVN_BEGINDRAG As Integer = -109    ' ドラッグ

    ''' <summary>
    ''' Passing index 15 to GetSysColor returns the system 3D face colour.
    ''' </summary>
    Private Const COLOR_3DFACE As Integer = 15

#End Region

#Region " デリゲート "

    ''' <summary>
    ''' Handlers must match this signature to subscribe to AllItemSelectChanged.
    ''' </summary>
    Public Delegate Sub CListViewAllItemSelectChangedEventHandler(ByVal sender As Object, ByVal e As CListViewAllItemSelectChangedEventArgs)
    ''' <summary>
    ''' アイテムが選択されたときに発生。
    ''' </summary>
    Public Event AllItemSelectChanged As CListViewAllItemSelectChangedEventHandler

#End Region

End Class
End Namespace
