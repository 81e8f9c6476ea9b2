' Describes a tray's paper size as a size code string, a CCommonDimension object and a feed
' direction string. The constructor creates an empty dimension object, so Copy and Equals can call
' into Dimension without a Nothing check. Copy duplicates the dimension through its own Copy,
' which makes the result independent of the source. Equals compares the two strings directly and
' passes the dimensions to the dimension's Equals.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize
        Inherits Object

#Region "Declaration"

        '***************************************************
        ' Property宣言
        '***************************************************

        '1)Declaration
        Dim mySizeCode As String
        ''' <summary>
        ''' This field holds a separate object rather than a string, so it needs its own Copy and
        ''' Equals calls below.
        ''' </summary>
        Dim myDimension As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonDimension
        Dim myFeedDirection As String

#End Region

#Region "Property"

        '***************************************************
        ' Property実装
        '***************************************************

        '1)SizeCode().
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property

        '3)FeedDirection.
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

#End Region

#Region "Constructor/Destructor"

        '***************************************************
        ' Subroutine/Function定義
        '***************************************************

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            mySizeCode = ""
            ' Setting Dimension to Nothing through the setter would undo this and make Copy and
            ' Equals throw, since neither checks Dimension.
            myDimension = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonDimension
            myFeedDirection = ""
        End Sub

#End Region

#Region "Other functions"

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayStatusPaperSize
            ' インスタンスを生成
            Dim aCloneObject As New CTrayStatusPaperSize

            ' このインスタンス値をコピー
            With aCloneObject
                .SizeCode = Me.SizeCode
                ' Calling Copy instead of assigning Me.Dimension keeps the two instances from
                ' sharing one dimension object.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean

            ' objInfo must not be Nothing. The string fields compare exactly and case-sensitively,
            ' and the first mismatch returns False.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' Which Equals runs depends on the overloads CCommonDimension declares, so the
                ' result of this comparison comes from that class.
                If Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                End If
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
