' Describes which entries to fetch: a type string, an offset-based range, a specified-number
' string and an index-based range. Both ranges are CCommonOffsetRange objects holding start and
' length strings. The constructor empties the strings and gives each range a fresh object. Copy
' copies the strings and clones each range through CCommonOffsetRange.Copy, so the clone shares no
' range object with the source. Equals compares the four members in declaration order and
' delegates range comparison to CCommonOffsetRange.Equals.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 取得条件格納クラス
    ''' </summary>
    Public Class CCommonObtainCondition
#Region "取得条件情報メンバー変数"
        '種別
        Private myType As String
        '範囲指定（オフセットから）
        Private myOffsetRange As CCommonOffsetRange
        '範囲指定（種類毎）
        Private mySpecifiedNo As String
        '範囲指定（index毎）
        Private myIndexRange As CCommonOffsetRange

#End Region

#Region "プロパティー"
        '種別
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        '範囲指定（オフセットから）
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myOffsetRange = Value
            End Set
        End Property
        '範囲指定（種類毎）
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal Value As String)
                mySpecifiedNo = Value
            End Set
        End Property
        '範囲指定（index毎）
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myIndexRange = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"


        ''' <summary>
        ''' Each range gets its own instance here, so OffsetRange and IndexRange do not alias each
        ''' other on a new object.
        ''' </summary>
        Public Sub New()
            myType = ""
            myOffsetRange = New CCommonOffsetRange()
            mySpecifiedNo = ""
            myIndexRange = New CCommonOffsetRange()
        End Sub

#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition
            Dim objClone As CCommonObtainCondition

            objClone = New CCommonObtainCondition
            objClone.Type = Type
            ' Cloning the range rather than assigning it keeps later edits to the clone's Start or
            ' Length from reaching this object.
            objClone.OffsetRange = OffsetRange.Copy
            objClone.SpecifiedNo = SpecifiedNo
            objClone.IndexRange = IndexRange.Copy

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            Dim objFrom As CCommonObtainCondition

            ' Ranges compare by their Start and Length strings. For example, an offset range of
            ' ("0","10") against ("0","010") is unequal.
            objFrom = CType(objInfo, CCommonObtainCondition)
            '種別比較
            If (Me.Type.Equals(objFrom.Type) = False) Then Return False
            '範囲指定（オフセットから）比較
            If (Me.OffsetRange.Equals(objFrom.OffsetRange) = False) Then Return False
            '範囲指定（種類毎）比較
            If (Me.SpecifiedNo.Equals(objFrom.SpecifiedNo) = False) Then Return False
            '範囲指定（index毎）比較
            If (Me.IndexRange.Equals(objFrom.IndexRange) = False) Then Return False
            objFrom = Nothing
            ' True only when the type, both ranges and the specified number all match.
            Return True
        End Function
    End Class
End Namespace
