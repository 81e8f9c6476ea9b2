' Wraps the tray setting collection used for paper feed settings, and the constructor creates that
' collection. Copy gives the new instance the collection's own Copy, and Equals returns the
' collection comparison.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class CPaperFeedTray

    Private myTraySettingList As CTraySettingCollection

    Public Property TraySettingList() As CTraySettingCollection
        Get
            Return myTraySettingList
        End Get
        Set(ByVal Value As CTraySettingCollection)
            myTraySettingList = Value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 記録紙給紙設定を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' Copy and Equals dereference the collection without checks, so it is created here and
        ' must not be replaced by Nothing.
        Me.myTraySettingList = New CTraySettingCollection()
    End Sub
    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CPaperFeedTray
        ' The constructor's empty collection on this new instance is replaced below by whatever
        ' this collection's Copy returns.
        Dim instance As New CPaperFeedTray

        With instance
            .TraySettingList = Me.TraySettingList.Copy
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

        With objInfo
            ' Two instances whose collections compare equal give True, because the single check
            ' makes the result exactly that of the collection's Equals. A Nothing objInfo raises
            ' NullReferenceException.
            If Me.TraySettingList.Equals(.TraySettingList) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
