' Holds three string settings, each empty on a new instance, as an XML-serializable type in the
' namespace set below. Copy and the typed Equals both cover the same three properties, so a
' property added here must be added to both to keep copies equal to their source.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter


Namespace Address
    <XmlType(Namespace:="DataObjectV5211.Device.Address")> _
    Public Class CAddressConfiguration
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new instance with the same three values; strings are immutable, so later
        ''' changes to either instance don't affect the other.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim wNewLoginInf As New CAddressConfiguration
            With wNewLoginInf
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return wNewLoginInf
        End Function

        ''' <summary>
        ''' Compares with ordinal, case-sensitive String.Equals and returns False at the first
        ''' difference; objInfo and this instance's three values must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not (Me.Support.Equals(.Support)) Then Return False
                If Not (Me.MaxValue.Equals(.MaxValue)) Then Return False
                If Not (Me.UserEdit.Equals(.UserEdit)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
