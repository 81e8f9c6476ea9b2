' Shows the server-list settings dialog (GUI.Settings.FServerList) as a modal child of a given
' parent form. The constructor stores the parent and the slide flag, converts this library's
' registry hive value into the LDAPSearchLib enum to build a CProviderDataController, and sets the
' global message-box title and help path. Execute builds the form around that controller, places
' it optionally, shows it, and disposes it through Using.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility

''' <summary>
''' Construct the controller with the parent form and registry location, then call Execute to show
''' the dialog.
''' </summary>
Public Class CLDAPImportServerSettingController

#Region "メンバー変数"

    ''' <summary>
    ''' 親フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private myParentForm As Form

    ''' <summary>
    ''' ダイアログをスライド表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private myDialogSlide As Boolean

    ''' <summary>
    ''' レジストリコントローラー
    ''' </summary>
    ''' <remarks></remarks>
    Private myProviderDataController As CProviderDataController

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="objParentForm">親フォーム</param>
    ''' <param name="strMessageBoxTitle">メッセージの上部に表示されるアプリケーション名を設定</param>
    ''' <param name="strHelpPath">ヘルプファイルのパス</param>
    ''' <param name="enmRegistryHKEYPlace">レジストリのハイブキー</param>
    ''' <param name="strRedistryPath">レジストリパス</param>
    ''' <param name="blnDialogSlide">True:スライド表示、False:スライドしない</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objParentForm As Form,
                    ByVal strMessageBoxTitle As String,
                    ByVal strHelpPath As String,
                    ByVal enmRegistryHKEYPlace As Constant.Fixed.ERegistryHKEYPlace,
                    ByVal strRedistryPath As String,
                    Optional ByVal blnDialogSlide As Boolean = False)

        'プロパティセット
        myParentForm = objParentForm
        ' When True, Execute places the dialog slightly offset from the parent instead of using
        ' the form's default position.
        myDialogSlide = blnDialogSlide

        'レジストリハイブキー変換
        Dim eRegistryHKEYPlace As DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace
        ' The two libraries declare separate enums, so each value is mapped by name. A value
        ' outside the two cases leaves eRegistryHKEYPlace at its default value.
        Select Case enmRegistryHKEYPlace
            Case Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER
                eRegistryHKEYPlace = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER
            Case Constant.Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
                eRegistryHKEYPlace = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
        End Select
        '【レジストリコントローラー】インスタンス化
        myProviderDataController = New CProviderDataController(eRegistryHKEYPlace, strRedistryPath)

        'メッセージボックスタイトル設定
        MessageUtl.Title = strMessageBoxTitle

        'ヘルプパス設定
        HelpUtl.HelpPath = strHelpPath

    End Sub

#End Region

#Region "並列処理"

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute()

        ' Any exception from building or showing the dialog is caught and dropped, so Execute
        ' returns normally.
        Try

            'フォームの設定
            Using objForm As New GUI.Settings.FServerList(myProviderDataController)

            If myDialogSlide = True Then

                '位置情報取得
                Dim iPoint As New Point()
                ' Point is a structure, so iPoint is a copy and changing it below does not move
                ' the parent.
                iPoint = myParentForm.Location()

                ' The offset applies only when the parent is at most 600 by 440. A larger parent
                ' leaves the dialog at its default start position even with sliding on.
                If myParentForm.Width <= 600 And myParentForm.Height <= 440 Then

                    ' Example: a parent at (100,200) places the dialog at (106,212).
                    iPoint.X = iPoint.X + 6
                    iPoint.Y = iPoint.Y + 12

                    '表示位置
                    objForm.StartPosition = FormStartPosition.Manual
                    'ポイント
                    objForm.Location = iPoint

                End If    'IF END

            End If    'IF END

            'フォームの表示
            Call objForm.ShowDialog(myParentForm)
            End Using

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
