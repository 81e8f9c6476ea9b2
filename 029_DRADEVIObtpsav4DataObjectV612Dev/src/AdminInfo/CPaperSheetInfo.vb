' Holds three paper counter lists, one each for full color, black and two-color output, and gives
' them a Copy and a member-by-member Equals. Each list field starts as a new empty
' CPaperSheetInfoList, so a fresh instance has no Nothing members and Copy or Equals can run on it
' at once. Both methods hand the real work to the lists' own Copy and Equals, always visiting full
' color, then black, then two-color. The public setters and parameterless constructor let
' XmlSerializer rebuild the object under the namespace given in the attribute.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminInfo.Counter

Namespace AdminInfo

    ''' <summary>
    ''' 印刷用紙管理情報構造体
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo")> _
    Public Class CPaperSheetInfo

#Region "プロパティ"

        ''' <summary>フルカラー用紙カウンター</summary>
        Private myFullColorCounterList As New CPaperSheetInfoList
        ''' <summary>フルカラー用紙カウンター</summary>
        Public Property FullColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(ByVal value As CPaperSheetInfoList)
                myFullColorCounterList = value
            End Set
        End Property
        ''' <summary>ブラック用紙カウンター</summary>
        Private myBlackCounterList As New CPaperSheetInfoList
        ''' <summary>ブラック用紙カウンター</summary>
        Public Property BlackCounterInfoList() As CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(ByVal value As CPaperSheetInfoList)
                myBlackCounterList = value
            End Set
        End Property
        ''' <summary>2色用紙カウンター</summary>
        Private myDoubleColorCounterList As New CPaperSheetInfoList
        ''' <summary>2色用紙カウンター</summary>
        Public Property DoubleColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(ByVal value As CPaperSheetInfoList)
                myDoubleColorCounterList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperSheetInfo
            Dim myObj As New CPaperSheetInfo
            With myObj
                ' Each property receives whatever the matching list's own Copy returns instead of
                ' the source's list reference, so none of the three lists may be Nothing at this
                ' point or the call throws.
                .FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy
                .BlackCounterInfoList = Me.BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy
            End With
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because the With block reads its members; the first
                ' list that differs ends the check with False, and only when all three lists match
                ' does control reach the True result.
                If Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False Then Return False
                If Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) = False Then Return False
                If Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class
End Namespace
