' Holds three string settings, Support, MaxValue and UserEdit, each starting as an empty string,
' with a value copy and a property-by-property comparison.
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines Address Configuration Info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.Address")> _
Public Class CAddressConfiguration

#Region "Property"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    ''' <summary>Counts.</summary>
    Private mySupport As String = ""

    Public Property Support() As String
        Get
            Return Me.mySupport
        End Get
        Set(ByVal value As String)
            Me.mySupport = value
        End Set
    End Property


    ''' <summary>Counts.</summary>
    Private myMaxValue As String = ""

    Public Property MaxValue() As String
        Get
            Return Me.myMaxValue
        End Get
        Set(ByVal value As String)
            Me.myMaxValue = value
        End Set
    End Property


    ''' <summary>Counts.</summary>
    Private myUserEdit As String = ""

    Public Property UserEdit() As String
        Get
            Return Me.myUserEdit
        End Get
        Set(ByVal value As String)
            Me.myUserEdit = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CAddressConfiguration

        Dim objNew As New CAddressConfiguration

        With objNew

            ' Strings cannot be changed in place, so copying the references yields an independent
            ' object; later sets on either side don't affect the other.
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit

        End With

        Return objNew

    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

        ' objInfo must not be Nothing, because its properties are read inside the With block. Each
        ' property of this instance must also be non-Nothing, since Equals is called on it, while
        ' a Nothing on the other side just yields False.
        With objInfo

            ' The comparisons are ordinal and case-sensitive, and the first differing property
            ' ends the check.
            If Not Me.Support.Equals(.Support) Then
                Return False
            End If

            If Not Me.MaxValue.Equals(.MaxValue) Then
                Return False
            End If

            If Not Me.UserEdit.Equals(.UserEdit) Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

End Class

#End Region

End Namespace
