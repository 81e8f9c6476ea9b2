' Holds three string settings, Support, MaxValue and UserEdit, for XML serialization in the
' address namespace. All three start as empty strings, so Copy and Equals work on a new object
' without null checks. Copy duplicates the values field by field. Equals compares them ordinally
' and case-sensitively and returns false at the first difference.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV23.Device.Address")> Public Class CAddressConfiguration

#Region "Define Values"
        Private mySupport As String
        Private myMaxValue As String
        Private myUserEdit As String
#End Region

#Region "Define Accessor"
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
#End Region

#Region "ｺﾝｽﾄﾗｸﾀ"
        Sub New()
            mySupport = ""
            myMaxValue = ""
            myUserEdit = ""
        End Sub
#End Region

#Region "ｺﾋﾟｰ"
        Public Function Copy() As CAddressConfiguration
            Dim myCopy As New CAddressConfiguration
            With myCopy
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return myCopy
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' Overloads the Object version with a typed parameter. A Nothing argument throws on the
        ''' first field access, and so does a field on this instance that has been set to Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
                If Not UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
