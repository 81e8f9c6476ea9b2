' Holds system auto reset settings (an enable flag, default info and a time) as strings for XML
' serialization. Copy duplicates and Equals compares all three fields. Enable starts as the text
' "False" and the others as empty text; no value is parsed or range-checked here.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' System Auto Reset
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSystemAutoReset
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Default info
        ''' </summary>
        ''' <remarks></remarks>
        Private myDefault As String = ""
        ''' <summary>
        ''' Time
        ''' </summary>
        ''' <remarks></remarks>
        Private myTime As String = ""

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
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Default info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property DefaultInfo() As String
            Get
                ' DefaultInfo is backed by the field named myDefault; XML serialization uses the
                ' property name.
                Return Me.myDefault
            End Get
            Set(ByVal Value As String)
                Me.myDefault = Value
            End Set
        End Property
        ''' <summary>
        ''' Time
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Time() As String
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As String)
                ' The time is kept as raw text; no format check is made.
                Me.myTime = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSystemAutoReset</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemAutoReset
            ' All fields are immutable strings, so direct assignment gives a copy that shares no
            ' mutable state.
            Dim objInfo As New CSystemAutoReset()
            With objInfo
                .Enable = Me.Enable
                .DefaultInfo = Me.DefaultInfo
                .Time = Me.Time
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
            ' Checks Enable, DefaultInfo and Time in that order with ordinal, case-sensitive
            ' String.Equals and returns False at the first difference; a Time of "9:00" does not
            ' equal "09:00" because the texts differ.
            With objInfo
                ' A Nothing argument, or a Nothing field on this instance, raises
                ' NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.DefaultInfo.Equals(.DefaultInfo) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
            End With
            ' Reached only when all three fields match.
            Return True
        End Function

    End Class
End Namespace
