' Holds three string settings of an address capability (Support, MaxValue, UserEdit), with a
' field-by-field Copy and Equals.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter


Namespace Address
<XmlType([Namespace]:="DataObjectV422.Device.Address")> _
Public Class CAddressConfiguration

    ''' <summary>
    ''' The empty-string defaults keep this side of Equals from meeting Nothing, unless a setter
    ''' assigns Nothing.
    ''' </summary>
    Private mySupport As String = ""
    Private myMaxValue As String = ""
    Private myUserEdit As String = ""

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
    Public Property UserEdit() As String
        Get
            Return myUserEdit
        End Get
        Set(ByVal Value As String)
            myUserEdit = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings are immutable, so copying the references gives a fully independent copy.
    ''' </summary>
    Public Function Copy() As CAddressConfiguration

        Dim retInfo As New CAddressConfiguration
        With retInfo
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit
        End With

        Return retInfo
    End Function

    ''' <summary>
    ''' Compares the three strings in order with ordinal, case-sensitive String.Equals and returns
    ''' at the first difference; objInfo must not be Nothing, because its members are read without a
    ''' check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

        With objInfo
            If Me.Support.Equals(.Support) = False Then
                Return False
            End If
            If Me.MaxValue.Equals(.MaxValue) = False Then
                Return False
            End If
            If Me.UserEdit.Equals(.UserEdit) = False Then
                Return False
            End If
        End With

        Return True

    End Function

End Class
End Namespace
