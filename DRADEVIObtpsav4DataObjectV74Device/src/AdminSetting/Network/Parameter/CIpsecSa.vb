Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Holds the SA list plus one ScrapTime value, serialized as IpsecSa.
''' </summary>
<XmlTypeAttribute(TypeName:="IpsecSa")> _
Public Class CIpsecSa

#Region "メンバ変数"
    Private myIpsecSaInfoList As CIpsecSaInfoList
    Private myScrapTime As String
#End Region

#Region "プロパティ"

    Public Property IpsecSaInfoList() As CIpsecSaInfoList
        Get
            Return Me.myIpsecSaInfoList
        End Get
        Set(ByVal Value As CIpsecSaInfoList)
            Me.myIpsecSaInfoList = Value
        End Set
    End Property

    Public Property ScrapTime() As String
        Get
            Return Me.myScrapTime
        End Get
        Set(ByVal Value As String)
            Me.myScrapTime = Value
        End Set
    End Property

#End Region


#Region "Sub New"

    Public Sub New()
        Me.myIpsecSaInfoList = New CIpsecSaInfoList
        ' ScrapTime is kept as a string with default "3600", the same default CIpsecSaInfo uses
        ' for its own ScrapTime.
        Me.myScrapTime = "3600"
    End Sub

#End Region

#Region "Copyメソッド"

    Public Function Copy() As CIpsecSa
        Dim destination As New CIpsecSa
        With destination
            .IpsecSaInfoList = Me.IpsecSaInfoList.Copy
            .ScrapTime = Me.ScrapTime
        End With
        Return destination
    End Function

#End Region

#Region "Equalsメソッド"

    ''' <summary>
    ''' objInfo must not be Nothing. The list comparison is positional, so reordering SAs makes two
    ''' objects unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIpsecSa) As Boolean
        With objInfo
            If Me.IpsecSaInfoList.Equals(.IpsecSaInfoList) = False Then Return False
            If Me.ScrapTime.Equals(.ScrapTime) = False Then Return False
        End With
        Return True
    End Function

#End Region


End Class

End Namespace
