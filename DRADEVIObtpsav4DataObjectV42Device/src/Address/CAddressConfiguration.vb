' Carries three address-book configuration values as strings, with a field-by-field Copy and an
' Equals that compares all three.
Imports System
Imports System.Xml.Serialization

Namespace Address
<XmlType(Namespace:="DataObjectV42.Device.Address")> _
Public Class CAddressConfiguration
#Region "インスタンス変数"
    ''' <summary>
    ''' Each field starts as "", so Equals does not meet Nothing unless a setter assigns it.
    ''' </summary>
    Private mySupport As String = "" ' アドレス帳登録・変更の可否
    Private myMaxValue As String = "" ' アドレス帳の最大登録数
    Private myUserEdit As String = "" ' ユーザーの登録・変更可否
#End Region

#Region "プロパティ"
    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal Value As String)
            mySupport = Value
        End Set
    End Property
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal Value As String)
            myMaxValue = Value
        End Set
    End Property
    Public Property UserEdit() As String
        Get
            Return myUserEdit
        End Get
        Set(ByVal Value As String)
            myUserEdit = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー品</returns>
    Public Function Copy() As CAddressConfiguration
        ' Strings are immutable, so copying the references gives an independent copy.
        Dim objNew As New CAddressConfiguration()
        With objNew
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit
        End With
        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' equals
    ''' </summary>
    ''' <param name="objInfo">対象オブジェクト</param>
    ''' <returns>rc  True=内容一致、False=不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
        ' A Nothing objInfo throws NullReferenceException at the first comparison instead of
        ' returning False.
        With objInfo
            ' The comparison is ordinal and case-sensitive, so MaxValue "100" and "0100" are
            ' unequal.
            If Not Me.Support.Equals(.Support) Then Return False
            If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            If Not Me.UserEdit.Equals(.UserEdit) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
