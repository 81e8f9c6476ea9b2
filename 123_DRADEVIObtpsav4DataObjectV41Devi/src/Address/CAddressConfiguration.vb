' Holds three string settings (Support, MaxValue, UserEdit) and offers a value copy and a
' comparison. The constructor sets each one to an empty string, so Copy and Equals never start
' from a null field on a fresh instance.
Option Explicit On
Option Strict On

Namespace Address
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Address")> _
    Public Class CAddressConfiguration

#Region "Constructor and Initilize"
        Public Sub New()
            mySupport = ""
            myMaxValue = ""
            myUserEdit = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them gives a copy that is fully independent of this
        ''' one.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim objInfo As New CAddressConfiguration
            With objInfo
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all three values ordinally and case-sensitively; the argument must not be
        ''' Nothing, and a field set to Nothing on this instance raises NullReferenceException when
        ''' its Equals is called.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not (Support.Equals(.Support)) Then Return False
                If Not (MaxValue.Equals(.MaxValue)) Then Return False
                If Not (UserEdit.Equals(.UserEdit)) Then Return False
            End With

            Return True
        End Function
#End Region

#Region "Property"
        Private mySupport As String
        Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String
        Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        Private myUserEdit As String
        Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property
#End Region
    End Class
End Namespace
