' Holds two text settings, Support and MaxValue, as XML-serializable data with a Copy and a value
' Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace Address
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CCopyConfiguration
#Region "PROPERTY STRING"
        Private mySupport As String = ""
        Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property '  Support

        Private myMaxValue As String = ""
        Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property '  MaxValue
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Assigning the string references is enough here, because strings are immutable.
        ''' </summary>
        Public Function Copy() As CCopyConfiguration
            Dim myInstance As New CCopyConfiguration
            With myInstance
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With 'myInstance
            Return myInstance
        End Function

        ''' <summary>
        ''' Exact, case-sensitive comparison of both strings. As an overload rather than an override
        ''' of Object.Equals, it runs only when the argument is typed CCopyConfiguration.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            Dim ImageQualityConfiguration As CCopyConfiguration = objInfo

            If Me.Support.Equals(ImageQualityConfiguration.Support) = False Then Return False
            If Me.MaxValue.Equals(ImageQualityConfiguration.MaxValue) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
