' Pairs a CSystemBoxConfiguration with a CBoxConfiguration as one serializable unit. The
' constructor fills both with new default objects, and Copy rebuilds the pair from each part's
' Copy. Equals compares the system part first, then the box part, and returns False at the first
' difference.
Namespace Box
    ''' <summary>BoxConfigurationInfo下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
    Public Class CBoxConfigurationInfo

        ''' <summary>
        ''' Both fields are set in the constructor, so Copy and Equals can call into them directly;
        ''' assigning Nothing through a setter makes those calls throw.
        ''' </summary>
        Private mySystemBoxConfiguration As CSystemBoxConfiguration
        Private myBoxConfiguration As CBoxConfiguration

        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = value
            End Set
        End Property
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal value As CBoxConfiguration)
                myBoxConfiguration = value
            End Set
        End Property


        Public Sub New()
            mySystemBoxConfiguration = New CSystemBoxConfiguration
            myBoxConfiguration = New CBoxConfiguration

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationInfo

            Dim temp As CBoxConfigurationInfo = New CBoxConfigurationInfo

            With temp

                ' Each part's Copy builds new setting objects all the way down, so the returned
                ' pair is independent of this one.
                .SystemBoxConfiguration = SystemBoxConfiguration.Copy
                .BoxConfiguration = BoxConfiguration.Copy

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean

            With objInfo

                If Not SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then
                    Return False
                ElseIf Not BoxConfiguration.Equals(.BoxConfiguration) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
