' Describes a special size entry made of auto info, a size code, a CCommonDimension and a feed
' direction, as an XML-serializable object. Copy and Equals walk the four fields and hand the
' Dimension part to CCommonDimension's own Copy and Equals, so this class is where a dimension is
' duplicated or compared together with its size code.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Special Size
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSpecialSize
        ''' <summary>
        ''' Auto info
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuto As String = ""
        ''' <summary>
        ''' Size Code
        ''' </summary>
        ''' <remarks></remarks>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' Dimension
        ''' </summary>
        ''' <remarks></remarks>
        Private myDimension As New CCommonDimension
        ''' <summary>
        ''' Feed Direction
        ''' </summary>
        ''' <remarks></remarks>
        Private myFeedDirection As String = ""

        ''' <summary>
        ''' Auto info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property AutoInfo() As String
            Get
                ' AutoInfo is backed by the field named myAuto; XML serialization uses the
                ' property name.
                Return Me.myAuto
            End Get
            Set(ByVal Value As String)
                Me.myAuto = Value
            End Set
        End Property
        ''' <summary>
        ''' Size Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property
        ''' <summary>
        ''' Dimension
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Dimension() As CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal Value As CCommonDimension)
                ' Stores the given reference without copying, so later changes made through the
                ' caller's object show here; Nothing is accepted, but Copy and Equals then raise
                ' NullReferenceException when they call into it.
                Me.myDimension = Value
            End Set
        End Property
        ''' <summary>
        ''' Feed Direction
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal Value As String)
                Me.myFeedDirection = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSpecialSize</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSpecialSize
            Dim objInfo As New CSpecialSize()
            With objInfo
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' Dimension is duplicated through CCommonDimension.Copy instead of being assigned,
                ' unlike the immutable string fields.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSpecialSize) As Boolean
            ' Compares AutoInfo, SizeCode, Dimension and FeedDirection in order and returns False
            ' at the first mismatch; the string fields use ordinal, case-sensitive String.Equals,
            ' and the Dimension test uses whatever Equals CCommonDimension provides.
            With objInfo
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                If Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                End If
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If
            End With
            ' Reached only when all four fields match.
            Return True
        End Function

    End Class
End Namespace
