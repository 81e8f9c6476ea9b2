' Stores the configured and current NetBIOS time zone as two strings, with Zone as the XML type
' name. Copy places both strings in a new instance. Equals needs both to match ordinally, so equal
' Desired values with different Current values still compare unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    'Zone(NetBIOSタイムゾーン)クラス
    <XmlTypeAttribute(TypeName:="Zone")> _
    Public Class CZone

        ''' <summary>
        ''' Both fields begin as empty strings. A Nothing set through either property makes this
        ''' instance's Equals throw NullReferenceException.
        ''' </summary>
        Private myDesired As String = ""
        Private myCurrent As String = ""

        ''' <summary>
        ''' 設定NetBIOSタイムゾーン
        ''' </summary>
        Public Property Desired() As String
            Get
                Return myDesired
            End Get
            Set(ByVal Value As String)
                myDesired = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在のNetBIOSタイムゾーン
        ''' </summary>
        Public Property Current() As String
            Get
                Return myCurrent
            End Get
            Set(ByVal Value As String)
                myCurrent = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CZone
            Dim newObj As New CZone
            With newObj
                .Desired = Me.Desired
                .Current = Me.Current
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' 一致比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean

            ' Passing Nothing throws NullReferenceException. Current is compared only after
            ' Desired matched.
            With objInfo
                If Not Me.Desired.Equals(.Desired) Then Return False
                If Not Me.Current.Equals(.Current) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
