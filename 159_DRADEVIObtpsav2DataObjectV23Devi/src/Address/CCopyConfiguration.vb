' Holds two string settings, Support and MaxValue, serialized in the address XML namespace. Both
' start empty rather than Nothing so Equals can call String.Equals on them. Copy duplicates both,
' and Equals compares them ordinally and case-sensitively.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV23.Device.Address")> Public Class CCopyConfiguration

#Region "Define Values"
        Private mySupport As String
        Private myMaxValue As String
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

        ''' <summary>
        ''' MaxValue is kept as text, so no numeric range is checked here.
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
#End Region

#Region "ｺﾝｽﾄﾗｸﾀ"
        Sub New()
            mySupport = ""
            myMaxValue = ""
        End Sub
#End Region

#Region "ｺﾋﾟｰ"
        Public Function Copy() As CCopyConfiguration
            Dim myCopy As New CCopyConfiguration
            With myCopy
                .Support = Support
                .MaxValue = MaxValue
            End With
            Return myCopy
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' Typed overload of Equals; it stops at the first mismatch and throws when given Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
