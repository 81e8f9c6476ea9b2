' Groups three lists of CPaperSheetInfoList, held under full-color, black and double-color
' properties, for XML serialization under the DataObjectV61.Device.AdminInfo namespace. The
' constructor gives every list an empty instance. Copy and Equals both walk the three lists in the
' same fixed order and delegate to each list's own Copy and Equals. A caller that assigns a list
' through a setter must keep it non-Nothing, since both methods dereference all three.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter

#End Region

Namespace AdminInfo
	''' <summary>
	''' [クラス] 
	''' 用紙枚数型クラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo")> _
    Public Class CPaperSheetInfo

        '変数定義
        Private myFullColorCounterList As CPaperSheetInfoList
        Private myBlackCounterList As CPaperSheetInfoList
        Private myDoubleColorCounterList As CPaperSheetInfoList

        '   プロパティ
        Public Property FullColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return myFullColorCounterList
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                myFullColorCounterList = Value
            End Set
        End Property

        Public Property BlackCounterInfoList() As CPaperSheetInfoList
            Get
                Return myBlackCounterList
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                myBlackCounterList = Value
            End Set
        End Property

        Public Property DoubleColorCounterInfoList() As CPaperSheetInfoList
            Get
                Return myDoubleColorCounterList
            End Get
            Set(ByVal Value As CPaperSheetInfoList)
                myDoubleColorCounterList = Value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()

            ' Starting with empty lists rather than Nothing lets Copy and Equals call into each
            ' list without a null check. It also means that when XmlSerializer builds the object
            ' through this parameterless constructor and finds no element for a list, that list
            ' stays empty instead of Nothing.
            myFullColorCounterList = New CPaperSheetInfoList
            myBlackCounterList = New CPaperSheetInfoList
            myDoubleColorCounterList = New CPaperSheetInfoList

        End Sub

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CPaperSheetInfoクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperSheetInfo
            Dim oInstance As New CPaperSheetInfo
            With oInstance
                ' Each list is copied through its own Copy, so the new instance shares no list
                ' object with this one; how deep the copy goes inside a list is decided by
                ' CPaperSheetInfoList.Copy.
                .FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy()
                .BlackCounterInfoList = Me.BlackCounterInfoList.Copy()
                .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy()
            End With
            Return oInstance
        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            ' This overloads Object.Equals rather than overriding it, so it is chosen only when
            ' the argument's static type is CPaperSheetInfo.
            With objInfo
                  ' Comparison stops at the first list that differs; the full-color, black,
                  ' double-color order changes only which list is checked first, never the result.
                  If Not Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then Return False
                  If Not Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) Then Return False
                  If Not Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then Return False
            End With

            Return True
        End Function


	End Class

End Namespace
