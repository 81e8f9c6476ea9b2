' Holds the SSL certificate request settings as plain serialisable strings plus a nested
' CValidity: organisation, department, locality, state, country, validity, encryption strength and
' an exclusion string. Copy and Equals walk the same fields in the same order, and hand the
' validity part to CValidity's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のSSL情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CSsl
    ''' <summary>
    ''' 暗号を使用する
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Enable() As String = Boolean.FalseString
    ''' <summary>
    ''' 組織
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Organization() As String = ""
    ''' <summary>
    ''' 部署
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Post() As String = ""
    ''' <summary>
    ''' 市区町村
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Locality() As String = ""
    ''' <summary>
    ''' 州名
    ''' </summary>
    ''' <remarks></remarks>
    Public Property State() As String = ""
    ''' <summary>
    ''' 国名コード区分
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Country() As String = ""
    ''' <summary>
    ''' 有効期限
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Validity() As New CValidity
    ''' <summary>
    ''' 暗号化強度
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EncryptionStrength() As String = ""
    ''' <summary>
    ''' SSL除外設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RequestString() As String = ""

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
    Public Function Copy() As CSsl
        ' Strings are immutable, so assigning them shares nothing that can change. Only Validity
        ' needs its own Copy.
        Dim objAns As New CSsl
        With objAns
            .Enable = Me.Enable
            .Organization = Me.Organization
            .Post = Me.Post
            .Locality = Me.Locality
            .State = Me.State
            .Country = Me.Country
            ' Without this Copy, the clone and the original would hold one shared CValidity
            ' object, so a change made through either would show in both.
            .Validity = Me.Validity.Copy
            .EncryptionStrength = Me.EncryptionStrength
            .RequestString = Me.RequestString
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSsl) As Boolean
        ' Compares field by field and returns at the first mismatch. A Nothing objInfo, or a
        ' Nothing string on this instance, raises NullReferenceException.
        Dim objOtherValue As CSsl = objInfo
        ' Enable is a raw string here with no Boolean wrapper, so "False" and "false" count as
        ' different values.
        If Me.Enable.Equals(objOtherValue.Enable) = False Then Return False
        If Me.Organization.Equals(objOtherValue.Organization) = False Then Return False
        If Me.Post.Equals(objOtherValue.Post) = False Then Return False
        If Me.Locality.Equals(objOtherValue.Locality) = False Then Return False
        If Me.State.Equals(objOtherValue.State) = False Then Return False
        If Me.Country.Equals(objOtherValue.Country) = False Then Return False
        ' Validity equality is whatever CValidity.Equals defines.
        If Me.Validity.Equals(objOtherValue.Validity) = False Then Return False
        If Me.EncryptionStrength.Equals(objOtherValue.EncryptionStrength) = False Then Return False
        If Me.RequestString.Equals(objOtherValue.RequestString) = False Then Return False
        ' All nine fields matched.
        Return True
    End Function

End Class
End Namespace
