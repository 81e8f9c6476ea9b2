' Holds a tray's paper size as a size code, a nested CCommonDimension and a feed direction. The
' Imports line brings CCommonDimension into scope. Copy and Equals handle the two strings directly
' and pass the dimension to CCommonDimension's own Copy and Equals. CFeedTrayStatus holds one
' instance per tray and calls this class's Copy and Equals from its own.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' 給紙トレイ，排紙トレイを管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private mySizeCode As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myDimension As New CCommonDimension

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myFeedDirection As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' ページのサイズのコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                ' Stored as given; the code is text, so "4" and "04" compare unequal.
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        ''' <summary>
        ''' サイズを管理するクラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dimension() As CCommonDimension
            Get
                ' Returns the held object itself, so edits made through the returned reference
                ' change this paper size.
                Return myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                ' Keeps the passed reference rather than a duplicate; a Nothing set here makes
                ' Copy and Equals throw when they reach the dimension.
                myDimension = value
            End Set
        End Property

        ''' <summary>
        ''' ページの方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal value As String)
                myFeedDirection = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayStatusPaperSize
            ' The dimension goes through CCommonDimension.Copy so the duplicate gets its own
            ' dimension object instead of sharing this one.
            Dim mySelf As New CTrayStatusPaperSize
            With mySelf
                .SizeCode = Me.SizeCode
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
            ' Compares SizeCode, then Dimension, then FeedDirection, returning False at the first
            ' difference; a Nothing argument throws.
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If
                ' The dimension's notion of equality belongs to CCommonDimension.Equals.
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
