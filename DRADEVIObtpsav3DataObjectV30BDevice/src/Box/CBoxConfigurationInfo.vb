' Pairs a CSystemBoxConfiguration with a CBoxConfiguration and copies or compares the two by
' calling their own Copy and Equals. The constructor fills both with new objects, so a new
' instance can be copied or compared straight away. Assigning Nothing to either property makes
' those calls throw NullReferenceException.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CBoxConfigurationInfo

        '-----------------------------------------
        ' コンストラクタ
        '----------------------------------------
        Public Sub New()
            mySystemBoxConfiguration = New CSystemBoxConfiguration
            myBoxConfiguration = New CBoxConfiguration
        End Sub

        ''' <summary>
        ''' The copy gets whatever each part's Copy returns, in place of the references held here.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationInfo
            Dim cln As New CBoxConfigurationInfo
            With cln
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Compares SystemBoxConfiguration first and stops there if it differs. The argument must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            With objInfo
                If Me.SystemBoxConfiguration.Equals(objInfo.SystemBoxConfiguration) = False Then Return False
                If Me.BoxConfiguration.Equals(objInfo.BoxConfiguration) = False Then Return False
            End With
            Return True
        End Function


        Private mySystemBoxConfiguration As CSystemBoxConfiguration
        Private myBoxConfiguration As CBoxConfiguration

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
    End Class
End Namespace
