Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ネットワークファックス受信エラー通知動作設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxReport

        ''' <summary>
        ''' Holds "True" or "False" as text. IsNetworkFaxError is its Boolean view.
        ''' </summary>
        Private myNetworkFaxError As String

        ''' <summary>
        ''' 受信エラー通知動作
        ''' </summary>
        Public Property NetworkFaxError() As String
            Get
                Return Me.myNetworkFaxError
            End Get
            Set(ByVal Value As String)
                Me.myNetworkFaxError = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' CStr(True) gives "True", the same text the IsNetworkFaxError setter writes.
            Me.myNetworkFaxError = CStr(True)
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CNetworkFaxReport
            Dim sendObj As New CNetworkFaxReport
            With sendObj
                .NetworkFaxError = Me.NetworkFaxError
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean
            With objInfo
                ' objInfo and NetworkFaxError must not be Nothing. Comparison is case-sensitive,
                ' so "true" differs from "True".
                If Not Me.NetworkFaxError.Equals(.NetworkFaxError) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' ネットワークファックス受信エラー通知動作
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsNetworkFaxError() As Boolean
            Get
                ' XmlIgnore keeps this wrapper out of the XML. CBool throws InvalidCastException
                ' on empty text, or on text that is neither Boolean nor numeric.
                Return CBool(Me.myNetworkFaxError)
            End Get
            Set(ByVal Value As Boolean)
                Me.myNetworkFaxError = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
