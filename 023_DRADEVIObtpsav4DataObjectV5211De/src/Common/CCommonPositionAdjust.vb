' Pairs a horizontal and a vertical adjustment object, and copies and compares them by calling
' each part's own Copy and Equals.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonPositionAdjust
        ''' <summary>
        ''' Both parts are created with the instance so Copy and Equals can call into them; setting
        ''' either one to Nothing makes those calls throw.
        ''' </summary>
        Private myHorizontal As CCommonHorizontal = New CCommonHorizontal()
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CCommonHorizontal)
                myHorizontal = Value
            End Set
        End Property
        Private myVertical As CCommonVertical = New CCommonVertical()
        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CCommonVertical)
                myVertical = Value
            End Set
        End Property
        ''' <summary>
        ''' Deep copy: each part is cloned, so the copy never shares an adjustment object with this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust
            Dim objCopyInstance As CCommonPositionAdjust = New CCommonPositionAdjust()
            With objCopyInstance
                .Horizontal = Me.Horizontal.Copy()
                .Vertical = Me.Vertical.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Horizontal is compared before Vertical and the first mismatch returns False; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            Dim objOtherInstance As CCommonPositionAdjust = objInfo
            If Me.Horizontal.Equals(objOtherInstance.Horizontal) = False Then Return False
            If Me.Vertical.Equals(objOtherInstance.Vertical) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
