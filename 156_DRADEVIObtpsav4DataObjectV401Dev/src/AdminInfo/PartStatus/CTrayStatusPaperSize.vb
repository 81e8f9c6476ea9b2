' Describes a paper size by a size code, a CCommonDimension object and a feed direction,
' serialized under the PartStatus XML namespace. Dimension is an object reference rather than a
' string, so Copy and Equals hand it to CCommonDimension's own Copy and Equals instead of
' assigning or comparing it like the string fields.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>用紙サイズ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV401.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize

#Region " メンバー変数 "

        Private mySizeCode As String = ""
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into Dimension on a new object;
        ''' the setter accepts any value, and both methods need it to be non-Nothing.
        ''' </summary>
        Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CCommonDimension
        Private myFeedDirection As String = ""

#End Region

#Region " プロパティ "

        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CCommonDimension)
                Me.myDimension = Value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal Value As String)
                Me.myFeedDirection = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CTrayStatusPaperSize
            Dim objRet As New CTrayStatusPaperSize

            objRet.SizeCode = Me.SizeCode
            ' Uses Dimension.Copy() instead of assigning Me.Dimension, unlike the string fields,
            ' which are assigned directly.
            objRet.Dimension = Me.Dimension.Copy()
            objRet.FeedDirection = Me.FeedDirection

            Return objRet
        End Function


        Public Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean

            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' Dimension equality is decided by CCommonDimension.Equals; this check is reached
                ' only when SizeCode already matches, and objInfo itself must be non-Nothing.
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
