' Wraps the paper tray settings in a single CTraySettingCollection, which New creates, Copy
' duplicates through the collection's own Copy and Equals compares through the collection's
' Equals.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 用紙トレイ設定
    ''' </summary>
    Public Class CPaperFeedTray
        'プロパティ項目一覧
        '
        '   トレイリスト  TraySettingList


        Private myTraySettingList As CTraySettingCollection
        ''' <summary>
        ''' トレイリスト
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return CType(myTraySettingList, CTraySettingCollection)
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

        Public Sub New()
            '全てのプロパティを初期化する。

            myTraySettingList = New CTraySettingCollection

        End Sub

        Public Function Copy() As CPaperFeedTray
            Dim newInfo As New CPaperFeedTray

            With newInfo

                ' Calling Copy keeps the new object from sharing this collection reference. A
                ' TraySettingList set to Nothing makes this line throw NullReferenceException.
                .TraySettingList = TraySettingList.Copy()

            End With

            Return newInfo
        End Function


        ''' <summary>
        ''' Equalsメソッドオーバーロード
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            ' The tray list is the only setting, so the result is exactly the collection's Equals;
            ' objInfo must not be Nothing.
            With objInfo

                'トレイリスト
                If TraySettingList.Equals(.TraySettingList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
