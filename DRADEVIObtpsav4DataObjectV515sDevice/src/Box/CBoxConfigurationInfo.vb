' Pairs the system box configuration with the ordinary box configuration as one unit, and creates
' both when the field is initialised. Copy and Equals pass straight through to each part's own
' Copy and Equals. Whether the result is deep or shallow therefore depends on those two classes.
' Neither method checks for Nothing, so replacing a part with Nothing through its setter makes
' both methods throw.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' ボックス管理情報
    ''' </summary>
    ''' <remarks>第22版として作成</remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CBoxConfigurationInfo
        ''' <summary>
        ''' システムボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' Only the Copy and Equals of CSystemBoxConfiguration are used here.
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxConfiguration As New CBoxConfiguration
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationInfo
            Dim _retInst As New CBoxConfigurationInfo
            With _retInst
                ' Each part is copied through its own Copy, so the new instance holds no object of
                ' the source directly.
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            ' The system configuration is compared first, and the method returns at the first part
            ' that differs.
            With objInfo
                If Not Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then Return False
                If Not Me.BoxConfiguration.Equals(.BoxConfiguration) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
