' Holds IEEE 802.1X settings as two strings and a nested supplicant object, serialized under the
' type name Ieee8021x. Enable holds COMMON_ON or COMMON_OFF, and IsEnable maps it to a Boolean
' that is excluded from the XML. Copy clones the supplicant through its own Copy, and Equals
' compares the three properties in order. Every field must stay non-null for those two methods.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ieee8021Xコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#Region "Public Property"

        ''' <summary>
        ''' Starts as "", which IsEnable reads as False without writing anything back.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Ieee8021xの設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created in the constructor and used by Copy and Equals, so it must not be Nothing.
        ''' </summary>
        Private mySupplicant As Parameter.CSupplicant
        ''' <summary>
        ''' Supplicant
        ''' </summary>
        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As Parameter.CSupplicant)
                mySupplicant = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text with a default of ""; it has no Boolean wrapper.
        ''' </summary>
        Private myLanStop As String
        ''' <summary>
        ''' LANポートの停止
        ''' </summary>
        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings keep Equals from calling a method on Nothing in a new instance.
            myEnable = ""
            mySupplicant = New Parameter.CSupplicant
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CIeee8021x
            Copy = New CIeee8021x
            With Copy
                .Enable = Me.Enable
                ' The supplicant is cloned through its own Copy.
                .Supplicant = Me.Supplicant.Copy
                .LanStop = Me.LanStop
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' objInfo must not be Nothing. Comparisons are ordinal and stop at the first mismatch.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Supplicant.Equals(.Supplicant) = False Then Return False
                If Me.LanStop.Equals(.LanStop) = False Then Return False
            End With
            ' True after all three properties matched.
            Return True
        End Function

        ''' <summary>
        ''' [Only for compatibility]Booleanとして取り扱うために追加
        ''' </summary>
        ''' <remarks>Compatible</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                ' Only the exact text "On" reads as True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores COMMON_ON or COMMON_OFF, replacing any empty value.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
