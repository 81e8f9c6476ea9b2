' Holds the NTP settings as strings that start as "False" and empty text. Copy and Equals cover
' the same three values, and IsEnable gives a Boolean view of Enable that is left out of the XML.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のNTP情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CNtp
    ''' <summary>
    ''' NTPを使用する
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Enable() As String = Boolean.FalseString
    ''' <summary>
    ''' NTPサーバ名
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ServerAddress() As String = ""
    ''' <summary>
    '''  ポート番号
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PortNo() As String = ""

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CNtp
        Dim objAns As New CNtp
        With objAns
            .Enable = Me.Enable
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNtp) As Boolean
        Dim objOtherValue As CNtp = objInfo
        ' String.Equals is case-sensitive, so "False" and "false" count as different here even
        ' though IsEnable treats them the same. The method returns at the first mismatch.
        If Me.Enable.Equals(objOtherValue.Enable) = False Then Return False
        If Me.ServerAddress.Equals(objOtherValue.ServerAddress) = False Then Return False
        If Me.PortNo.Equals(objOtherValue.PortNo) = False Then Return False
        Return True
    End Function

    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool converts "True" or "False" in any case, and other text raises
            ' InvalidCastException. The setter writes "True" or "False", matching the
            ' Boolean.FalseString default.
            Return CBool(Me.Enable)
        End Get
        Set(ByVal Value As Boolean)
            Me.Enable = CStr(Value)
        End Set
    End Property

End Class
End Namespace
