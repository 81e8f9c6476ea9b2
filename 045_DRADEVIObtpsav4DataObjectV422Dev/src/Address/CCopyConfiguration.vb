' Holds the Support and MaxValue strings of a copy capability, with a member-wise Copy and Equals.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter


Namespace Address
<XmlType([Namespace]:="DataObjectV422.Device.Address")> _
Public Class CCopyConfiguration

    ''' <summary>
    ''' Both values start as empty strings, so two newly created instances compare equal.
    ''' </summary>
    Private mySupport As String = ""
    Private myMaxValue As String = ""

    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal Value As String)
            mySupport = Value
        End Set
    End Property
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal Value As String)
            myMaxValue = Value
        End Set
    End Property

    Public Function Copy() As CCopyConfiguration

        Dim retInfo As New CCopyConfiguration
        With retInfo
            .Support = Me.Support
            .MaxValue = Me.MaxValue
        End With
        Return retInfo
    End Function

    ''' <summary>
    ''' Compares both strings by ordinal match; the argument must not be Nothing, because its
    ''' properties are read without a check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

        With objInfo
            If Me.Support.Equals(.Support) = False Then
                Return False
            End If
            If Me.MaxValue.Equals(.MaxValue) = False Then
                Return False
            End If
        End With
        Return True

    End Function

End Class
End Namespace
