Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Distribution Number Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDistributionNumber

        ''' <summary>
        ''' Enable is kept as text, not Boolean, so whatever the XML holds is kept as it is. Equals
        ''' compares it case-sensitively, so "True" and "true" count as different.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable (String)</value>
        ''' <returns>Enable (String)</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' Accepts Nothing. After that, Equals on this object throws NullReferenceException
                ' because it calls Enable.Equals directly.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myEnable = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDistributionNumber

            ' Instantiate CDistributionNumber
            Dim objDistributionNumber As New CDistributionNumber

            ' Set processing target
            With objDistributionNumber

                ' Copy each elements
                .Enable = Me.Enable

            End With

            ' Return Value
            Return objDistributionNumber
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDistributionNumber) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Enable.Equals((.Enable)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

    End Class
End Namespace
