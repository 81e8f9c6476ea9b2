' Holds one CTargetValue as an XML-serializable entry of CValueList. The constructor creates it so
' that Copy and Equals can delegate to CTargetValue.Copy and CTargetValue.Equals without a null
' check.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CValueInf
        Private myTargetValue As CTargetValue

        ''' <exclude/>
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property

        Public Sub New()
            myTargetValue = New CTargetValue()

        End Sub

        Public Function Copy() As CValueInf
            Dim retObj As New CValueInf
            With retObj
                .TargetValue = Me.TargetValue.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Equal exactly when the wrapped strings are equal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                If Me.TargetValue.Equals(.TargetValue) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
