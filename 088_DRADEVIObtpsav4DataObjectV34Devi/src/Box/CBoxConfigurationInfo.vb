' Pairs the system-box configuration with the box-count configuration so both travel as one
' XML-serializable object. Copy builds a new instance from each part's own Copy, and Equals
' compares the two parts in order and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace Box
''' <summary>
''' BoxConfigurationInfoに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CBoxConfigurationInfo
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private mySystemBoxConfiguration As New CSystemBoxConfiguration
    ''' <summary>
    ''' Both parts start as fresh instances, so a new object can be copied or compared at once
    ''' without null checks.
    ''' </summary>
    Private myBoxConfiguration As New CBoxConfiguration

    Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
        Get
            Return mySystemBoxConfiguration
        End Get
        Set(ByVal Value As CSystemBoxConfiguration)
            mySystemBoxConfiguration = Value
        End Set
    End Property

    Public Property BoxConfiguration() As CBoxConfiguration
        Get
            Return myBoxConfiguration
        End Get
        Set(ByVal Value As CBoxConfiguration)
            myBoxConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CBoxConfigurationInfo
        Dim objInfo As New CBoxConfigurationInfo
        With objInfo
            ' The new object holds whatever each part's Copy returns, not this instance's part
            ' objects.
            .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy()
            .BoxConfiguration = Me.BoxConfiguration.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
        ' The argument must not be Nothing, since its members are read directly.
        With objInfo
            If Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) = False Then Return False
            If Me.BoxConfiguration.Equals(.BoxConfiguration) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
