' Holds an on/off choice together with the names of its true and false buttons, serialized to XML
' through the public properties. The value starts False and both names start empty. Copy
' duplicates all three fields and Equals compares them.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CToggleControl
        Private myValue As Boolean
        Private myTrueButtonName As String
        Private myFalseButtonName As String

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

        Public Sub New()
            myValue = False
            myTrueButtonName = ""
            myFalseButtonName = ""
        End Sub

        ''' <summary>
        ''' Copies all three fields into a new instance, so nothing editable is shared with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CToggleControl
            Dim myClone As New CToggleControl
            With myClone
                .Value = Me.Value
                .TrueButtonName = Me.TrueButtonName
                .FalseButtonName = Me.FalseButtonName
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Checks the Boolean first, then both names with ordinal, case-sensitive comparison,
        ''' returning at the first difference. A Nothing argument raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CToggleControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.TrueButtonName.Equals(.TrueButtonName) = False Then Return False
                If Me.FalseButtonName.Equals(.FalseButtonName) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
