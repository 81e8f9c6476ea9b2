' Holds the SSDP on/off switch and the multicast TTL as text, with Copy and Equals covering both.
' IsEnableSsdp, hidden from XML, is the Boolean view of EnableSsdp and maps it onto the class's
' "On"/"Off" constants.
Namespace AdminSetting.Network
    ' SSDP設定情報を保持するクラス
    <Xml.Serialization.XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

        Private myEnableSsdp As String
        Private myMulticastTtlValue As String

#Region "定数定義"
        ' 共通の定数定義
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary> 機能の有効/無効 </summary>
        Public Property EnableSsdp() As String
            Get
                Return myEnableSsdp
            End Get
            Set(value As String)
                myEnableSsdp = value
            End Set
        End Property

        ''' <summary>TTL</summary>
        Public Property MulticastTtlValue() As String
            Get
                Return myMulticastTtlValue
            End Get
            Set(value As String)
                myMulticastTtlValue = value
            End Set
        End Property
#End Region

#Region "メソッド(Copy,Equals)"
        Public Sub New()
            ' A new object starts with an empty EnableSsdp, which IsEnableSsdp reads as False but
            ' which is not the "Off" text the setter writes. Equals therefore treats a default
            ' object and one explicitly set to disabled as different, even though both read as
            ' disabled. The TTL default is the text "1".
            Me.myEnableSsdp = ""
            Me.myMulticastTtlValue = "1"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CSsdpSetting
            Dim objClone As New CSsdpSetting()
            With objClone
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CSsdpSetting) As Boolean
            With objInfo
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
            End With

            Return True
        End Function
#End Region

#Region "プロパティ(Is,IsNot)"
        '機能の有効/無効
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Only the exact text "On" reads as True; Nothing, empty and every other value,
                ' such as "Off" or "True", read as False. The length check handles Nothing and ""
                ' before Equals is called on the field.
                If myEnableSsdp Is Nothing OrElse _
                    myEnableSsdp.Length = 0 Then
                    Return False
                End If

                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(value As Boolean)
                If value Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
