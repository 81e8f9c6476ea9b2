' Groups three CPaperSheetInfoList counters (full colour, black and two-colour sheets) into one
' object that XmlSerializer writes under the DataObjectV67.Device.AdminInfo namespace. The
' constructor gives every list an empty instance, so a new object has no Nothing member unless a
' setter stores one, and neither does a deserialized one. Copy and Equals walk the three lists in
' the same fixed order and pass each to that list's own Copy or Equals. Adding a fourth counter
' list therefore means extending the constructor, Copy and Equals together.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter
Namespace AdminInfo
    ''' <summary>
    ''' クラス　CPaperSheetInfo
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo")> _
    Public Class CPaperSheetInfo
        ''' <summary>
        ''' Each field backs one public read/write property, and XmlSerializer reaches the data only
        ''' through those properties, never through the private fields.
        ''' </summary>
        Private myFullColorCounterList As CPaperSheetInfoList
        Private myBlackCounterList As CPaperSheetInfoList
        Private myDoubleColorCounterList As CPaperSheetInfoList
        ''' <summary>
        ''' メンバ変数　:フルカラー枚数情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FullColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return (Me.myFullColorCounterList)
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                Me.myFullColorCounterList = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　:黒色枚数情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BlackCounterInfoList() As CPaperSheetInfoList
            Get
                Return (Me.myBlackCounterList)
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                Me.myBlackCounterList = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　:2色枚数情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DoubleColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return (Me.myDoubleColorCounterList)
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                Me.myDoubleColorCounterList = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myFullColorCounterList = New CPaperSheetInfoList
            Me.myBlackCounterList = New CPaperSheetInfoList
            Me.myDoubleColorCounterList = New CPaperSheetInfoList
        End Sub
        ''' <summary>
        ''' メソッド　: Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPaperSheetInfo
            ' The constructor has already filled the copy with empty lists, and the three
            ' assignments below replace them with whatever each list's Copy returns.
            Dim theCopy As New CPaperSheetInfo()
            With theCopy
                .FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy
                .BlackCounterInfoList = Me.BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy
            End With
            Return (theCopy)
        End Function
        ''' <summary>
        ''' メソッド　: Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>
        ''' 　すべてのメンバ項目について、自分が保持する内容と比較します。
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            ' objInfo must not be Nothing, and every list on this side must be set, because
            ' members are read with no null check. The first list that differs ends the comparison
            ' with False, and the remaining lists are not examined.
            With objInfo
                If Not Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then Return (False)
                If Not Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) Then Return (False)
                If Not Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
