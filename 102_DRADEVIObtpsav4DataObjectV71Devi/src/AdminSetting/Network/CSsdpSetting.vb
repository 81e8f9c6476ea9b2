' Holds the SSDP switch and the multicast TTL as strings, which XmlSerializer writes under the
' type name "SsdpSetting". IsEnableSsdp is an XmlIgnore Boolean view over the switch. Copy
' produces an independent instance, and Equals compares both strings so an edited copy can be
' compared with the original.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting


#Region " プロパティー "
        Private myEnableSsdp As String
        Public Property EnableSsdp() As String
            Get
                Return Me.myEnableSsdp
            End Get
            Set(ByVal Value As String)
                Me.myEnableSsdp = Value
            End Set
        End Property

        Private myMulticastTtlValue As String
        Public Property MulticastTtlValue() As String
            Get
                Return Me.myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                Me.myMulticastTtlValue = Value
            End Set
        End Property


#End Region
#Region " 定数定義 "
        ''' <summary>画面用の文字列定数(ON)</summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>画面用の文字列定数(OFF)</summary>
        Private Const COMMON_OFF As String = "Off"
#End Region
#Region " コンストラクタ "


        Sub New()
            ' デフォルト値定義
            Me.myEnableSsdp = ""
            ' The switch starts as "" rather than "Off". IsEnableSsdp reads False either way, but
            ' a fresh instance and one where IsEnableSsdp was set to False hold "" and "Off", so
            ' Equals returns False for them. The TTL is stored as text, and nothing checks its
            ' range.
            Me.myMulticastTtlValue = "1"
        End Sub
#End Region
#Region " Copy(複製作成) "
        ''' <summary>CSsdpSetting インスタンスの複製を作成します</summary>
        Public Function Copy() As CSsdpSetting
            ' Both members are immutable strings, so this assignment is a full copy.
            Dim objAns As New CSsdpSetting
            With objAns
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return objAns
        End Function
#End Region
#Region " Equals関数 "
        ''' <summary>比較関数</summary>
        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                ' The comparison is ordinal. If this side's EnableSsdp is Nothing, a
                ' NullReferenceException is thrown; if the other side's is Nothing, the method
                ' returns False.
                If Me.EnableSsdp.Equals(.EnableSsdp) = False Then Return False
                If Me.MulticastTtlValue.Equals(.MulticastTtlValue) = False Then Return False


            End With
            Return True
        End Function
#End Region
#Region " プロパティー "

        ''' <summary>SSDP有効設定</summary>
        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing, "" and any text other than the exact "On" read as False. This is the
                ' opposite default from CSmimeSetting, where only "Off" reads as False.
                If Me.myEnableSsdp Is Nothing Then
                    Return False
                Else

                    If Me.myEnableSsdp.Length = 0 Then
                        '空文字の場合
                        Return False
                    Else
                        If Me.myEnableSsdp.Equals(CSsdpSetting.COMMON_ON) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnableSsdp = CSsdpSetting.COMMON_ON
                Else
                    Me.myEnableSsdp = CSsdpSetting.COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
