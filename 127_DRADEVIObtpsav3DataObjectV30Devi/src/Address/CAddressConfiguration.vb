' Carries three text settings, Support, MaxValue and UserEdit, as XML-serializable data, with a
' field-by-field Copy and a value Equals that callers use to detect changes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace Address
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CAddressConfiguration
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

        Private myUserEdit As String = ""
        Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property '  UserEdit
#End Region
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references is enough to give an independent
        ''' instance.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim myInstance As New CAddressConfiguration
            With myInstance
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With 'myInstance
            Return myInstance
        End Function

        ''' <summary>
        ''' Compares the three strings with ordinal, case-sensitive String.Equals and stops at the
        ''' first difference. This instance's properties and the argument must not be Nothing; a
        ''' Nothing property on the argument just compares as unequal. As an overload, it runs only
        ''' for a CAddressConfiguration-typed argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            Dim ImageQualityConfiguration As CAddressConfiguration = objInfo
            If Me.Support.Equals(ImageQualityConfiguration.Support) = False Then Return False
            If Me.MaxValue.Equals(ImageQualityConfiguration.MaxValue) = False Then Return False
            If Me.UserEdit.Equals(ImageQualityConfiguration.UserEdit) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
