' Wraps the tray paper-size setting collection so it can be copied and compared as one setting
' object. The constructor creates an empty collection, which Copy and Equals rely on because both
' call its members without a null check.
Imports System.Xml.Serialization




Namespace AdminSetting.Permanent

    '****************************************************
    ' DataObject：給紙段選択
    ' ――機能概要
    ' 　－給紙段選択データを扱うための
    ' 　　機能を提供するオブジェクトです。
    '****************************************************
    Public Class CPaperFeedTray

#Region "フィールド"

        '用紙サイズ設定配列
        Private myTraySettingList As Parameter.CTraySettingCollection

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 用紙サイズ設定配列を取得／設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ' ********************************************************************************
        ' 機能         : コンストラクタ
        ' ――機能概要
        ' 　－インスタンスを生成します。
        ' ********************************************************************************
        Public Sub New()
            myTraySettingList = New Parameter.CTraySettingCollection()
        End Sub

#End Region

#Region "公開メソッド"

        '============================================
        '機能：オブジェクトをコピーする
        '============================================
        Public Function Copy() As CPaperFeedTray

            Dim retObj As CPaperFeedTray
            retObj = New CPaperFeedTray()

            With retObj
                ' The collection is duplicated through its own Copy, so the clone's list can
                ' change without affecting this one.
                .TraySettingList = Me.TraySettingList.Copy()
            End With

            Return retObj
        End Function
        '============================================
        '機能：オブジェクトを比較する
        '============================================
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            ' Equality rests entirely on the collection's Equals, so objInfo and both collections
            ' must not be Nothing.
            With objInfo
                If Not Me.TraySettingList.Equals(.TraySettingList) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
