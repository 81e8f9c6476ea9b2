' Holds a toggle's Boolean state and the captions of its true and false buttons, serialized under
' the same XmlType namespace. Copy builds an independent instance, and Equals compares all three
' members.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CToggleControl
        Private myValue As Boolean
        Private myTrueButtonName As String
        Private myFalseButtonName As String

        Public Sub New()
            ' The strings are set here because their fields have no initializers; left as Nothing,
            ' Equals would fail at TrueButtonName.Equals.
            myValue = False
            myTrueButtonName = ""
            myFalseButtonName = ""
        End Sub
        Public Function Copy() As CToggleControl
            Dim objInfo As New CToggleControl
            With objInfo
                .Value = Value
                .TrueButtonName = TrueButtonName
                .FalseButtonName = FalseButtonName
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads keeps Object.Equals(Object) available. objInfo must not be Nothing, and the
        ''' captions compare ordinally, so "On" against "ON" returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CToggleControl) As Boolean
            With objInfo
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.TrueButtonName.Equals(.TrueButtonName) Then Return False
                If Not Me.FalseButtonName.Equals(.FalseButtonName) Then Return False
            End With
            Return True
        End Function

        Public Property Value() As Boolean
            Get
                Return myValue
            End Get
            Set(ByVal Value As Boolean)
                myValue = Value
            End Set
        End Property

        Public Property TrueButtonName() As String
            Get
                Return myTrueButtonName
            End Get
            Set(ByVal Value As String)
                myTrueButtonName = Value
            End Set
        End Property

        Public Property FalseButtonName() As String
            Get
                Return myFalseButtonName
            End Get
            Set(ByVal Value As String)
                myFalseButtonName = Value
            End Set
        End Property


    End Class
End Namespace

