Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' クラス名：用紙トレイ設定
''' </summary>
''' <remarks></remarks>
Public Class CPaperFeedTray

    ''' <summary>
    ''' トレイ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myTraySettingList As CTraySettingCollection

    ''' <summary>
    ''' トレイ設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TraySettingList() As CTraySettingCollection
        Get
            Return myTraySettingList
        End Get
        Set(ByVal Value As CTraySettingCollection)
            myTraySettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Created here because Copy and Equals call the collection's methods directly. Setting
        ' TraySettingList to Nothing makes both throw NullReferenceException.
        myTraySettingList = New CTraySettingCollection
    End Sub

    ''' <summary>
    ''' インスタンスを複製します
    ''' </summary>
    ''' <returns>複製されたインスタンスを返します</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPaperFeedTray

        Copy = New CPaperFeedTray()
        With Copy
            ' Uses the collection's Copy instead of assigning the reference.
            .TraySettingList = Me.TraySettingList.Copy
        End With

    End Function

    ''' <summary>
    ''' プロパティ値を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

        ' objInfo must not be Nothing. The result is whatever the collection's Equals reports.
        With objInfo
            If Me.TraySettingList.Equals(.TraySettingList) = False Then
                Return False
            End If
        End With

        Return True

    End Function

End Class

End Namespace
