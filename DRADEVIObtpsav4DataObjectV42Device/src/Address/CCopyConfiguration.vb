' Holds a copy-registration setting as two strings, a support flag and a maximum count, serialized
' under the DataObjectV42.Device.Address XML namespace. Copy builds a new instance field by field
' and Equals compares both strings, so a fresh copy compares equal to its source until either side
' changes.
Imports System
Imports System.Xml.Serialization

Namespace Address
<XmlType(Namespace:="DataObjectV42.Device.Address")> _
Public Class CCopyConfiguration
#Region "インスタンス変数"
    Private mySupport As String = "" ' コピーに登録可否
    Private myMaxValue As String = "" ' コピーの最大登録数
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
    Public Function Copy() As CCopyConfiguration
        ' Strings are immutable, so assigning them is enough to make the copy independent of this
        ' instance.
        Dim objNew As New CCopyConfiguration()
        With objNew
            .Support = Me.Support
            .MaxValue = Me.MaxValue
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
    Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
        ' String.Equals is ordinal and case-sensitive, so "1" and "01" differ; objInfo must not be
        ' Nothing because its members are read directly.
        With objInfo
            If Not Me.Support.Equals(.Support) Then Return False
            If Not Me.MaxValue.Equals(.MaxValue) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
