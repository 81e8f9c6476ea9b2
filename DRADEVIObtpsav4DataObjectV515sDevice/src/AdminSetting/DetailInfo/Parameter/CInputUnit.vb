' Holds the tray list of an input unit as an XML-serializable object, with a clone and a value
' comparison that both hand the work to CTrayCollection. Copy and Equals go through the TrayList
' property, so they act on whatever collection is currently assigned to it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' InputUnit(MF)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit

        ''' <summary>
        ''' Starts as an empty collection, so a new instance can be copied, compared or serialized
        ''' without first assigning a tray list.
        ''' </summary>
        Private myTrayList As CTrayCollection = New CTrayCollection
        ''' <summary>Tray List</summary>
        Public Property TrayList() As CTrayCollection
            Get
                Return Me.myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                Me.myTrayList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CInputUnit : 複製されたオブジェクト</returns>
        Public Function Copy() As CInputUnit
            Dim thisObj As CInputUnit = New CInputUnit
            With thisObj
                ' Takes the clone's tray list from CTrayCollection.Copy rather than assigning
                ' Me.TrayList itself.
                .TrayList = Me.TrayList.Copy()
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                ' The result is whatever CTrayCollection.Equals reports for the two tray lists.
                If Not Me.TrayList.Equals(.TrayList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
