' Holds a start and length pair as unparsed strings, with a value copy and an ordinal field
' comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonOffsetRange
        ''' <summary>
        ''' Both start as "" and no numeric or range check is made, so a length of "-1" or "abc" is
        ''' stored as given.
        ''' </summary>
        Private myStart As String = ""
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal Value As String)
                myStart = Value
            End Set
        End Property
        Private myLength As String = ""
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
        ''' <summary>
        ''' Copying the string references is enough because strings are immutable.
        ''' </summary>
        Public Function Copy() As CCommonOffsetRange
            Dim objCopyInstance As CCommonOffsetRange = New CCommonOffsetRange()
            With objCopyInstance
                .Start = Me.Start
                .Length = Me.Length
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Returns False at the first differing field; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            Dim objOtherInstance As CCommonOffsetRange = objInfo

            If Me.Start.Equals(objOtherInstance.Start) = False Then Return False
            If Me.Length.Equals(objOtherInstance.Length) = False Then Return False
            Return True

        End Function
    End Class
End Namespace
