' Describes a special paper size made of an auto setting, a size code, a feed direction and a
' nested CCommonDimension. Copy and Equals handle the three strings directly and pass the
' dimension to CCommonDimension's own Copy and Equals, so their result depends on that type. The
' constructor creates a dimension up front so both methods have an object to call on.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSpecialSize                                                             *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSpecialSize

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Auto
        ''' </summary>
        Private myAuto As String
        ''' <summary>
        ''' SizeCode
        ''' </summary>
        Private mySizeCode As String
        ''' <summary>
        ''' Dimension
        ''' </summary>
        Private myDimension As CCommonDimension
        ''' <summary>
        ''' FeedDirection
        ''' </summary>
        Private myFeedDirection As String
#End Region

#Region "プロパティ"
        ''' <summary>AutoInfo</summary>
        Public Property AutoInfo() As String
            Get
                ' The field myAuto is exposed as AutoInfo, so XML serialization writes it under
                ' the name AutoInfo.
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property
        ''' <summary>SizeCode</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
        ''' <summary>Dimension</summary>
        Public Property Dimension() As CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                myDimension = value
            End Set
        End Property
        ''' <summary>FeedDirection</summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myAuto = ""
            mySizeCode = ""
            ' Dimension starts as a new CCommonDimension rather than Nothing, because Copy and
            ' Equals call members on it without a check. Assigning Nothing through the setter
            ' makes both methods throw.
            myDimension = New CCommonDimension
            myFeedDirection = ""
        End Sub
        ''' <summary>
        ''' The three strings are carried over as they are. The dimension is set to the result of
        ''' CCommonDimension.Copy, not to Me.Dimension itself.
        ''' </summary>
        Public Function Copy() As CSpecialSize
            Dim objInfo As New CSpecialSize

            With objInfo
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSpecialSize) As Boolean
            ' objInfo must not be Nothing. Fields are checked in order, and the first mismatch
            ' returns False; string checks are ordinal.
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If

                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                ' Which Equals overload runs here is chosen from the members of CCommonDimension.
                If Me.Dimension.Equals(.Dimension) = False Then
                    Return False
                End If

                If Me.FeedDirection.Equals(.FeedDirection) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
