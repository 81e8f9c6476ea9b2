' Holds Bonjour settings for XML serialization: an enable flag stored as text and a service name.
' Copy and Equals work field by field over both strings. IsEnable is an XmlIgnore Boolean view of
' the same Enable text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="Bonjour")> _
Public Class CBonjour
    Public Sub New()

    End Sub
#Region "プロパティ"

    Private myEnable As String = "False"
    ''' <summary>
    ''' Bonjour設定
    ''' </summary>
    ''' <value>Bonjour設定</value>
    ''' <returns>Bonjour設定</returns>
    ''' <remarks>default = "False"</remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private myBonjourName As String = ""
    ''' <summary>
    ''' サービス名
    ''' </summary>
    ''' <value>サービス名</value>
    ''' <returns>サービス名</returns>
    ''' <remarks></remarks>
    Public Property BonjourName() As String
        Set(ByVal Value As String)
            myBonjourName = Value
        End Set
        Get
            Return myBonjourName
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CBonjour
        Dim ntwBonjour As New CBonjour
        With ntwBonjour
            .Enable = Enable
            .BonjourName = BonjourName
        End With
        Return ntwBonjour
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBonjour) As Boolean
        ' The comparison is ordinal and case-sensitive, so "False" and "false" differ here, even
        ' though IsEnable reads both as False. A Nothing argument raises NullReferenceException.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not BonjourName.Equals(.BonjourName) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            ' The implicit conversion stores True as "True" and False as "False". Reading converts
            ' the text back, so anything other than True/False in any case or numeric text raises
            ' InvalidCastException.
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

#End Region

End Class

End Namespace
