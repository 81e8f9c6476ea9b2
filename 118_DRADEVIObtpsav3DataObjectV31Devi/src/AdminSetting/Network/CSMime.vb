Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のS/MIME情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV31.Device.AdminSetting.Network")> _
Public Class CSMime
    ''' <summary>
    ''' アドレス種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AddressType() As String = ""
    ''' <summary>
    ''' アドレス番号
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AddressNo() As String = ""
    ''' <summary>
    ''' 証明書サイズ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CertSize() As String = ""
    ''' <summary>
    ''' 証明書データ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CertData() As String = ""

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
    Public Function Copy() As CSMime
        ' CertSize and CertData are copied independently. Nothing in this class keeps CertSize
        ' consistent with the length of CertData.
        Dim objAns As New CSMime
        With objAns
            .AddressType = Me.AddressType
            .AddressNo = Me.AddressNo
            .CertSize = Me.CertSize
            .CertData = Me.CertData
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSMime) As Boolean
        ' CertData is compared in full as a string. Any difference in the text, including
        ' whitespace or line breaks, makes the instances unequal. objInfo must not be Nothing.
        Dim objOtherValue As CSMime = objInfo
        If Me.AddressType.Equals(objOtherValue.AddressType) = False Then Return False
        If Me.AddressNo.Equals(objOtherValue.AddressNo) = False Then Return False
        If Me.CertSize.Equals(objOtherValue.CertSize) = False Then Return False
        If Me.CertData.Equals(objOtherValue.CertData) = False Then Return False
        Return True
    End Function

End Class
End Namespace
