' Bundles the system box configuration and the per-kind box configuration into one object,
' creating both parts on construction. Copy and Equals delegate to the matching methods on the two
' parts. As a result, a copy is only as independent as those methods make it, and two instances
' are equal only when both parts compare equal.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace Box

	'*****************************************************************************
	'*　機能：ボックス説定数がキャッシュするデータ（カテゴリ分け番号8見）
	'*****************************************************************************
    <XmlType(Namespace:="DataObjectV53.Device.Box")> _
    Public Class CBoxConfigurationInfo
#Region "Field"

        '----------------------------------------------
        ' SystemBoxConfiguration
        '----------------------------------------------
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' Starts as a new CSystemBoxConfiguration, so Copy and Equals can call into it on a fresh
        ''' instance; setting it to Nothing makes those calls throw.
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property

        '----------------------------------------------
        ' BoxConfiguration
        '----------------------------------------------
        Private myBoxConfiguration As New CBoxConfiguration
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property

#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
        End Sub

        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：複製されたオブジェクト
        '****************************************************************************
        Public Function Copy() As CBoxConfigurationInfo

            ' instance new copy
            Dim instance As New CBoxConfigurationInfo

            With instance
                ' Both parts are replaced with the results of their own Copy calls rather than
                ' shared with this instance; for the box part, that means fresh settings for
                ' relay, user and bulletin board.
                .SystemBoxConfiguration = SystemBoxConfiguration.Copy()
                .BoxConfiguration = BoxConfiguration.Copy()
            End With

            ' return new instance
            Return instance
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean

            ' check
            With objInfo

                ' The system part is compared first, then the box part; the first difference
                ' returns False, and objInfo must not be Nothing.
                If Not (Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration)) Then
                    Return False
                End If

                If Not (Me.BoxConfiguration.Equals(.BoxConfiguration)) Then
                    Return False
                End If
            End With

            Return True
        End Function
	End Class

End Namespace
