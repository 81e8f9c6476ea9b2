' Holds three string settings for an address feature: Support, MaxValue and UserEdit. It offers a
' field copy and a value comparison, and the constructor sets each field to an empty string so
' Copy and Equals work on a fresh object without null checks.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter

Namespace Address

    <XmlType(Namespace:="DataObjectV67.Device.Address")> _
    Public Class CAddressConfiguration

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
        Private myUserEdit As String
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        Public Sub New()
            mySupport = ""
            myMaxValue = ""
            myUserEdit = ""
        End Sub

        ''' <summary>
        ''' Copying the string references gives an independent copy, since strings are immutable.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim _copy As New CAddressConfiguration
            With _copy
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return _copy
        End Function
        ''' <summary>
        ''' Compares the three strings in order with ordinal String.Equals and stops at the first
        ''' difference. objInfo and this object's three properties must not be Nothing, since both
        ''' sides are dereferenced.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
                If Not Me.UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
