' Holds two string settings, Support and MaxValue, both set to empty strings at construction so
' that Copy and Equals work on a new object without null checks.
Imports System.Xml.Serialization
Namespace Address

    <XmlType(Namespace:="DataObjectV67.Device.Address")> _
    Public Class CCopyConfiguration
        Private mySupport As String
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        Private myMaxValue As String
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Public Sub New()
            mySupport = ""
            myMaxValue = ""
        End Sub

        ''' <summary>
        ''' Copying the string references is enough, because strings are immutable.
        ''' </summary>
        Public Function Copy() As CCopyConfiguration
            Dim _copy As New CCopyConfiguration
            With _copy
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return _copy
        End Function
        ''' <summary>
        ''' Compares Support, then MaxValue, with ordinal String.Equals. objInfo must not be
        ''' Nothing, and neither property of this object may be set to Nothing, since both are
        ''' dereferenced.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function
    End Class


End Namespace
