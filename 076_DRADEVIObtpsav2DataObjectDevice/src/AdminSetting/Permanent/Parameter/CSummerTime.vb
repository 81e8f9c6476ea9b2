' Holds the summer time enable flag and value as strings for XML serialization, with Copy and
' Equals over both fields. Enable starts as the text "False" and Value as empty text; neither is
' parsed here.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Summer Time
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSummerTime
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' value
        ''' </summary>
        ''' <remarks></remarks>
        Private myValue As String = ""

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is stored as given; nothing limits Enable to "True" or "False".
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' value
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSummerTime</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTime
            ' Both fields are immutable strings, so direct assignment yields an independent copy.
            Dim objInfo As New CSummerTime()
            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean
            ' Compares Enable, then Value, with ordinal, case-sensitive String.Equals and returns
            ' False at the first mismatch, so an Enable of "true" differs from "True".
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With
            ' Reached only when both fields match exactly.
            Return True
        End Function

    End Class
End Namespace
