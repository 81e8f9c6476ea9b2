' Holds a position adjustment as four flat strings, a setting and a value for each axis, with a
' value copy and an ordinal comparison. All four fields start as "" and are never parsed, so units
' and ranges are left to callers.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonPositionAdjustMM
        ''' <summary>
        ''' The setting and the value for one axis are independent fields; nothing here requires a
        ''' value when the setting is filled in, or clears it when the setting is emptied.
        ''' </summary>
        Private myHorizontalAdjust As String = ""
        Public Property HorizontalAdjust() As String
            Get
                Return myHorizontalAdjust
            End Get
            Set(ByVal Value As String)
                myHorizontalAdjust = Value
            End Set
        End Property
        Private myHorizontalValue As String = ""
        Public Property HorizontalValue() As String
            Get
                Return myHorizontalValue
            End Get
            Set(ByVal Value As String)
                myHorizontalValue = Value
            End Set
        End Property
        Private myVerticalAdjust As String = ""
        Public Property VerticalAdjust() As String
            Get
                Return myVerticalAdjust
            End Get
            Set(ByVal Value As String)
                myVerticalAdjust = Value
            End Set
        End Property
        Private myVerticalValue As String = ""
        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal Value As String)
                myVerticalValue = Value
            End Set
        End Property
        ''' <summary>
        ''' A member-wise copy is a full copy here, because every field is an immutable string.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjustMM
            Dim objCopyInstance As CCommonPositionAdjustMM = New CCommonPositionAdjustMM()
            With objCopyInstance
                .HorizontalAdjust = Me.HorizontalAdjust
                .HorizontalValue = Me.HorizontalValue
                .VerticalAdjust = Me.VerticalAdjust
                .VerticalValue = Me.VerticalValue
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Compares the horizontal fields before the vertical ones and stops at the first
        ''' difference, so "1.0" and "1" count as different values; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
            Dim objOtherInstance As CCommonPositionAdjustMM = objInfo
            If Me.HorizontalAdjust.Equals(objOtherInstance.HorizontalAdjust) = False Then Return False
            If Me.HorizontalValue.Equals(objOtherInstance.HorizontalValue) = False Then Return False
            If Me.VerticalAdjust.Equals(objOtherInstance.VerticalAdjust) = False Then Return False
            If Me.VerticalValue.Equals(objOtherInstance.VerticalValue) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
