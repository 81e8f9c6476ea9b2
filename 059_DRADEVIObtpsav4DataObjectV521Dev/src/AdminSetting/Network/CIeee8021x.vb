' Holds the IEEE 802.1X settings for XML serialization under the name Ieee8021x: an On/Off enable
' flag, a nested CSupplicant and a LanStop value kept as text. Enable uses the
' COMMON_ON/COMMON_OFF words, which IsEnable maps to a Boolean. Reading IsEnable never writes
' back, so it does not change what Equals sees. Copy takes the supplicant's own Copy, and Equals
' compares the three values in order.
Namespace AdminSetting.Network
''' <summary>
''' IEEE802.1x設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType("Ieee8021x")> _
Public Class CIeee8021x
    ''' <summary>
    ''' オン
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_ON As String = "On"
    ''' <summary>
    ''' オフ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_OFF As String = "Off"
    ''' <summary>
    ''' IEEE802.1X有効無効判定
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = ""
    ''' <summary>
    ''' Starts empty; IsEnable reads that as False.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' 認証セキュリティ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private mySupplicant As New Parameter.CSupplicant
    Public Property Supplicant() As Parameter.CSupplicant
        Get
            Return Me.mySupplicant
        End Get
        Set(ByVal value As Parameter.CSupplicant)
            mySupplicant = value
        End Set
    End Property

    ''' <summary>
    ''' Has no documented set of values. It starts empty and is only copied and compared as text.
    ''' </summary>
    Private myLanStop As String = ""
    Public Property LanStop() As String
        Get
            Return Me.myLanStop
        End Get
        Set(ByVal value As String)
            Me.myLanStop = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CIeee8021x
        Dim newObj As New CIeee8021x
        With newObj
            .Enable = Me.Enable
            ' The supplicant is given the result of its own Copy rather than the same reference.
            .Supplicant = Me.Supplicant.Copy
            .LanStop = Me.LanStop
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
        With objInfo
            ' Ordinal string comparisons, with the supplicant handed to its own Equals. If objInfo
            ' is Nothing, this line raises NullReferenceException.
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.Supplicant.Equals(.Supplicant) Then
                Return False
            ElseIf Not Me.LanStop.Equals(.LanStop) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' IEEE802.1X有効無効設定（bool型）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' An empty Enable reads as Off and is left as it is.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                Return False
            End If

            ' Exact match on "On"; other text such as "on" or "True" reads as False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)
            ' Writing always stores one of the two words, so after any set Enable is never empty.
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property


End Class
End Namespace
