' Describes one special paper size for admin settings: an auto flag, a size code and a feed
' direction as strings, plus a nested CCommonDimension. Copy and Equals walk the same four members
' and hand the dimension to its own Copy and Equals. CTraySetting relies on both methods when it
' copies or compares a tray.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' AdminSetting用用 サイズデータ
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSpecialSize

        Private myAuto As String = ""
        Public Property AutoInfo() As String
            Get
                Return (myAuto)
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property
        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so that Copy and Equals can call into Dimension without a Nothing test.
        ''' Assigning Nothing through the property makes both of them raise NullReferenceException.
        ''' </summary>
        Private myDimension As CCommonDimension = New CCommonDimension()
        Public Property Dimension() As CCommonDimension
            Get
                Return (myDimension)
            End Get
            Set(ByVal value As CCommonDimension)
                myDimension = value
            End Set
        End Property
        Private myFeedDirection As String = ""
        Public Property FeedDirection() As String
            Get
                Return (myFeedDirection)
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSpecialSize
            Dim objNew As New CSpecialSize

            With objNew
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' The nested dimension goes through its own Copy instead of sharing the reference.
                ' The strings are assigned directly because String is immutable.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSpecialSize) As Boolean
            ' Members are compared in declaration order with ordinal, case-sensitive string
            ' equality, and the first mismatch returns False. A Nothing argument raises
            ' NullReferenceException.
            With objInfo
                If (Me.AutoInfo.Equals(.AutoInfo) = False) Then Return (False)
                If (Me.SizeCode.Equals(.SizeCode) = False) Then Return (False)
                If (Me.Dimension.Equals(.Dimension) = False) Then Return (False)
                If (Me.FeedDirection.Equals(.FeedDirection) = False) Then Return (False)
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
