' Carries the reconnect mode, the interval text and a nested server-setting object, all as
' XML-serialized properties. New fills in defaults: NonInterval mode, interval "30" and a default
' nested setting. Copy rebuilds the object field by field, and the nested setting is copied
' through its own Copy. Equals compares all three fields. IsServerReconnect exposes the mode
' string as a Boolean and is left out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    <XmlType("PrintEasyAlternativeServerSettingDetail")> _
    Public Class CPrintEasyAlternativeServerSettingDetail
        '関数(Function)	
        '●初期値化	
        Public Sub New()
            '変更内容反映 03
            ServerReconnect = ServerReconnect_NonInterval
            '変更内容反映 03 End
            IntervalTime = "30"
            ServerSetting = New CPrintEasyAuthAlternativeServerSetting
        End Sub
        '●Copy メソッド	
        Public Function Copy() As CPrintEasyAlternativeServerSettingDetail
            Dim cls As New CPrintEasyAlternativeServerSettingDetail
            With cls
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
                ' ServerSetting must be non-Nothing here; its Copy duplicates each string field
                ' and copies its own nested objects through their Copy methods.
                .ServerSetting = ServerSetting.Copy
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSettingDetail) As Boolean
            ' objInfo and every field compared here must be non-Nothing, because Equals is called
            ' on this object's values and then reads members of objInfo.
            With objInfo
                If ServerReconnect.Equals(.ServerReconnect) = False Then Return False
                ' The interval is held as text and compared exactly, so "30" and "030" are not
                ' equal; nothing here checks that the text is numeric.
                If IntervalTime.Equals(.IntervalTime) = False Then Return False
                If ServerSetting.Equals(.ServerSetting) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

        '変数(Property)	
        '●サーバー再接続	
        Private myServerReconnect As String
        ''' <summary>
        ''' 変更内容反映 03
        ''' </summary>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal Value As String)
                myServerReconnect = Value
            End Set
        End Property
        '●間隔時間	
        Private myIntervalTime As String
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal Value As String)
                myIntervalTime = Value
            End Set
        End Property
        Private myServerSetting As CPrintEasyAuthAlternativeServerSetting
        Public Property ServerSetting() As CPrintEasyAuthAlternativeServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthAlternativeServerSetting)
                myServerSetting = Value
            End Set
        End Property

        '変数(Xml Ignore)	
        '●サーバー再接続	
        <XmlIgnore>
        Public Property IsServerReconnect() As Boolean
            Get
                ' Upper-cased match on "Interval": "interval" gives True, while Nothing, empty,
                ' "NonInterval" or any other text gives False.
                If Not (myServerReconnect Is Nothing) AndAlso myServerReconnect.Length > 0 AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only one of the two constants, so after it runs
                ' ServerReconnect reads back as exactly Interval or NonInterval.
                If value = True Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property
    End Class
End Namespace

