' Wraps one string value for a low-power setting, using an empty-string default, Copy and a typed
' Equals, plus DispValue for showing the value as a number.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")>
    Public Class CLowPower
        Private myValue As String
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        Public Sub New()
            myValue = ""
        End Sub
        Public Function Copy() As CLowPower
            Dim objInfo As New CLowPower
            With objInfo
                .Value = Value
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the single stored text.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLowPower) As Boolean
            With objInfo
                If Not Value.Equals(.Value) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Returns "0" whenever IsNumeric rejects the stored text, so "" or "abc" display as "0".
        ''' Accepted text comes back exactly as stored rather than reformatted, so "15" returns
        ''' "15".
        ''' </summary>
        Public Function DispValue() As String
            If Not IsNumeric(myValue) Then
                Return "0"
            Else
                Return myValue.ToString
            End If
        End Function
    End Class
End Namespace
