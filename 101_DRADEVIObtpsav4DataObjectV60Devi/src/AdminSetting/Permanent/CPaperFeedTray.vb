' Wraps the tray setting collection for the Paper Feed Tray admin settings. The constructor
' creates an empty collection, so the property is not Nothing unless a caller assigns Nothing.
' Copy and Equals both delegate entirely to that collection.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Admin Setting > Paper Feed Tray情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPaperFeedTray

        ''' <summary>トレイ設定リスト</summary>
        Private myTraySettingList As CTraySettingCollection

#Region "Property"

        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return Me.myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                Me.myTraySettingList = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Created here, so every new instance, including the one made by Copy, starts with its
            ' own collection.
            Me.myTraySettingList = New CTraySettingCollection()
        End Sub

        ''' <summary>
        ''' コピー生成処理
        ''' </summary>
        ''' <returns>生成後のコピー情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperFeedTray
            Dim dest As CPaperFeedTray = New CPaperFeedTray
            With dest
                ' Replaces the fresh collection with the result of the list's own Copy instead of
                ' sharing the list.
                .TraySettingList = Me.TraySettingList.Copy
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:一致 / False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            ' objInfo must not be Nothing, because dest.TraySettingList is read at once.
            Dim dest As CPaperFeedTray = objInfo

            If Me.TraySettingList.Equals(dest.TraySettingList) = False Then
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
