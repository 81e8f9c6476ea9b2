' Holds IEEE 802.1X settings for XML serialization under the name Ieee8021x: an On/Off Enable
' string, a nested CSupplicant and a LanStop string. IsEnable is a Boolean view over Enable that
' XmlSerializer skips. Copy clones the supplicant through its own Copy, and Equals compares the
' three serialized properties in the same order.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ieee8021x
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

#Region "Const"
        ''' <summary>
        ''' MIB値定数
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Property"
        ''' <summary>
        ''' IEEE802.1x 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>IEEE802.1x 有効無効設定</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty, so a new instance carries an empty Enable value and IsEnable reads False.
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' Supplicant設定
        ''' </summary>
        ''' <value>CSupplicant</value>
        ''' <returns>Supplicant設定</returns>
        Public Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal value As CSupplicant)
                mySupplicant = value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into Supplicant on a new instance. Assigning
        ''' Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private mySupplicant As New CSupplicant

        ''' <summary>
        ''' ライン停止設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal value As String)
                myLanStop = value
            End Set
        End Property
        ''' <summary>
        ''' LanStop is free text that starts empty. This class neither checks nor converts it.
        ''' </summary>
        Private myLanStop As String = ""

#End Region


#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CIeee8021x
            Dim objInfo As New CIeee8021x

            objInfo.Enable = Me.Enable
            ' The clone receives the object CSupplicant.Copy returns rather than the source's
            ' reference.
            objInfo.Supplicant = Me.Supplicant.Copy()
            objInfo.LanStop = Me.LanStop

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' objInfo, Enable and LanStop must be non-Nothing. Comparisons are ordinal and stop at
            ' the first mismatch.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Supplicant.Equals(.Supplicant) Then Return False
                If Not Me.LanStop.Equals(.LanStop) Then Return False
            End With
            Return True
        End Function

#Region "Property"
        ''' <summary>
        ''' IEEE802.1x 有効無効
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If Me.myEnable Is Nothing _
                OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" is True. "on" or "True" reads as False.
                If Me.myEnable.Equals(CIeee8021x.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only On or Off is written here, so a set-then-read round-trips. For example,
                ' setting False on an empty field stores "Off", after which Equals against a new
                ' instance returns False.
                If value Then
                    Me.myEnable = CIeee8021x.COMMON_ON
                Else
                    Me.myEnable = CIeee8021x.COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
