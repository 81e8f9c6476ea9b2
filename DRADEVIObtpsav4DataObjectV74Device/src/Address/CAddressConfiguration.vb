' Holds three string settings for the address configuration: Support, MaxValue and UserEdit. The
' class is marked for XML serialization in the DataObjectV74.Device.Address namespace. Copy gives
' an independent instance, and Equals compares the three values field by field.
Imports System.Xml.Serialization

Namespace Address

    <XmlType(Namespace:="DataObjectV74.Device.Address")>
    Public Class CAddressConfiguration

#Region "Property"
        '==========================================================================
        '   Property region
        '==========================================================================
        ' Setting of E-Mail.
        '
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "" rather than Nothing so Equals can call Support.Equals on a new instance.
        ''' </summary>
        Private mySupport As String = ""

        ' Maximum number of E-Mail destinations.
        '
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text; nothing here parses it or checks it as a number.
        ''' </summary>
        Private myMaxValue As String = ""

        ' Setting of User Edit. 
        '
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property
        Private myUserEdit As String = ""

#End Region

#Region "Constructor"
        '========================================================================
        '   Constructor region
        '========================================================================
        ' Constructor default.
        '
#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        Public Function Copy() As CAddressConfiguration
            ' Strings are immutable, so copying the references gives a fully independent copy.
            Dim c As CAddressConfiguration = New CAddressConfiguration()
            c.Support = Support
            c.MaxValue = MaxValue
            c.UserEdit = UserEdit
            Return c
        End Function
#End Region

#Region "EqualMethod"
        '==========================================================================
        '   Equal Method region
        '==========================================================================
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            Dim c As CAddressConfiguration

            ' A Nothing argument raises NullReferenceException at the first comparison instead of
            ' returning False.
            c = objInfo

            ' Comparison is ordinal and case-sensitive, so "On" and "on" differ; a Nothing value
            ' on this side raises NullReferenceException.
            If Not Me.Support.Equals(c.Support) Then
                Return False
            End If
            If Not Me.MaxValue.Equals(c.MaxValue) Then
                Return False
            End If
            If Not Me.UserEdit.Equals(c.UserEdit) Then
                Return False
            End If
            ' Clearing the local variable has no effect on the result.
            c = Nothing
            Return True
        End Function
#End Region

    End Class
   
End Namespace
