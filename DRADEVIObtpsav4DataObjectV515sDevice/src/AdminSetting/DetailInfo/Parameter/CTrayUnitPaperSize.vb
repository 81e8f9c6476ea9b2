' Holds a tray's paper size as a size code string, a nested dimension and a feed direction string,
' serialized under the XML type name PaperSize. CTray's Copy and Equals call this class's Copy and
' Equals for its PaperSize member.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType("PaperSize")>
    Public Class CTrayUnitPaperSize
        Private mySizeCode As String = ""
        ''' <summary>
        ''' Starts as a new instance so Copy and Equals can call into it on a default-constructed
        ''' object; setting Dimension to Nothing makes both throw.
        ''' </summary>
        Private myDimension As CCommonDimension = New CCommonDimension
        Private myFeedDirection As String = ""

        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        Public Property Dimension() As CCommonDimension
            Get
                Return (myDimension)
            End Get
            Set(ByVal value As CCommonDimension)
                myDimension = value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return (myFeedDirection)
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayUnitPaperSize

            Dim objCopyDest As New CTrayUnitPaperSize
            With objCopyDest
                .SizeCode = Me.SizeCode
                ' Dimension is taken from its own Copy method instead of being assigned by
                ' reference; the two strings are assigned directly.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean

            ' objInfo must not be Nothing. Strings are compared ordinally and the check stops at
            ' the first field that differs. For example, equal SizeCode and Dimension but a
            ' different FeedDirection returns False at the third check.
            With objInfo

                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                If Me.Dimension.Equals(.Dimension) = False Then
                    Return False
                End If

                If Me.FeedDirection.Equals(.FeedDirection) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
