' Represents the paper a tray holds as a size code, a feed direction and a nested
' CCommonDimension, mapped to the XML type name PaperSize. CTray.Copy and CTray.Equals call into
' this class, and it passes Dimension on to that type's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize
        Private mySizeCode As String = ""
        ''' <summary>
        ''' Dimension is built at construction so that Copy and Equals can dereference it; both
        ''' raise NullReferenceException if it is later set to Nothing.
        ''' </summary>
        Private myDimension As New CCommonDimension()
        Private myFeedDirection As String = ""

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As CCommonDimension)
                myDimension = Value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CTrayUnitPaperSize
            Dim myCopy As New CTrayUnitPaperSize
            With myCopy
                .SizeCode = Me.SizeCode
                ' Dimension is replaced by whatever its Copy returns, instead of sharing this
                ' object's reference.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return (myCopy)
        End Function
        '**********************************************************
        '
        '機能：与えられた値が現在の値に等しいかを返す
        '
        '引数：objInfo - 比較対象
        '
        '戻り値：True - 等しい
        '　　　　False - 等しくない
        '
        '**********************************************************
        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            ' objInfo must not be Nothing, since its members are read directly. SizeCode,
            ' Dimension and FeedDirection are checked in that order, strings by case-sensitive
            ' ordinal equality, and the first mismatch returns False.
            With objInfo
                If (Not Me.SizeCode.Equals(.SizeCode)) Then
                    Return (False)
                End If
                If (Not Me.Dimension.Equals(.Dimension)) Then
                    Return (False)
                End If
                If (Not Me.FeedDirection.Equals(.FeedDirection)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
