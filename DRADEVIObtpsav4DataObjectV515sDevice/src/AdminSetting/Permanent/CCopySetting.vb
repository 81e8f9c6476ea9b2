' Holds copy-related device settings as plain strings plus one nested CAmsSelect object, and gives
' callers a deep copy and a field-by-field comparison. Callers read and write values through the
' properties. Copy builds a fresh instance with the same values. Equals walks the same fields in
' the same order and stops at the first mismatch. Every string field starts as an empty string and
' the nested object is created at declaration, so a newly constructed instance can be copied or
' compared without any setup. The class is marked Serializable, so its private fields form its
' serialized state.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Import "

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' コピー設定のData Objectクラス
    ''' </summary>
    <System.Serializable()> _
    Public Class CCopySetting

#Region " Field Parameter "
        ''' <summary>自動ソートON/OFF</summary>
        Private myAutoSort As String = ""
        ''' <summary>
        ''' Like AutoSort above, each string field starts as an empty string rather than Nothing,
        ''' because Equals calls the instance String.Equals on this object's values and Copy reads
        ''' them directly.
        ''' </summary>
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = ""
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' Created at declaration so that Copy and Equals can call into it on a new instance;
        ''' setting the AmsSelect property replaces this reference rather than changing the object.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect
        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        Private myValidDigitShiftValue As String = ""
        Private myThreeFoldingSide As String = ""
#End Region

#Region " Property "
        ''' <summary>自動ソートON/OFF を取得または設定します。</summary>
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                myAutoSort = Value
            End Set
        End Property

        ''' <summary>
        ''' This and the other properties below pass values straight through with no validation, so
        ''' any string, including Nothing, is stored exactly as given.
        ''' </summary>
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores whatever reference it is given, including Nothing, but Copy and Equals
        ''' call methods on it, so it must hold an object when they run.
        ''' </summary>
        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property

        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property

        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                myValidDigitShiftValue = Value
            End Set
        End Property

        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' Does nothing itself; all defaults come from the field initializers, which run before
        ''' this body.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CCopySetting

            ' The string fields are assigned directly because .NET strings are immutable, so the
            ' copy cannot be changed through the original. Only AmsSelect is passed through
            ' CAmsSelect.Copy instead of sharing the reference.
            Dim wkCopySetting As New CCopySetting()
            With wkCopySetting
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide

            End With

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean

            ' Comparisons use the instance String.Equals, which is ordinal and case-sensitive: for
            ' example, AutoSort values "On" and "on" make this return False, and an unset field
            ' ("") differs from any non-empty value. objInfo must not be Nothing, since each check
            ' reads one of its properties.
            If (Me.AutoSort.Equals(objInfo.AutoSort) = False) Then
                Return False
            End If
            If (Me.Magnification.Equals(objInfo.Magnification) = False) Then
                Return False
            End If
            If (Me.A6WithPaostCard.Equals(objInfo.A6WithPaostCard) = False) Then
                Return False
            End If
            If (Me.SmallSizeCopy.Equals(objInfo.SmallSizeCopy) = False) Then
                Return False
            End If
            If (Me.AutoBooklet.Equals(objInfo.AutoBooklet) = False) Then
                Return False
            End If
            If (Me.InterSheetTray.Equals(objInfo.InterSheetTray) = False) Then
                Return False
            End If
            If (Me.PriorityBrankSheetTray.Equals(objInfo.PriorityBrankSheetTray) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.AmsSelect.Equals(objInfo.AmsSelect) = False) Then
                Return False
            End If
            If (Me.ForceTraySelect.Equals(objInfo.ForceTraySelect) = False) Then
                Return False
            End If
            If (Me.ReversePaper.Equals(objInfo.ReversePaper) = False) Then
                Return False
            End If
            If (Me.PlatenCopyDirection.Equals(objInfo.PlatenCopyDirection) = False) Then
                Return False
            End If
            If (Me.ValidDigitShiftValue.Equals(objInfo.ValidDigitShiftValue) = False) Then
                Return False
            End If
            If (Me.ThreeFoldingSide.Equals(objInfo.ThreeFoldingSide) = False) Then
                Return False
            End If

            ' Reached only when all thirteen fields matched; the checks follow the declaration
            ' order, so the first differing field ends the comparison early.
            Return True
        End Function
#End Region

    End Class
End Namespace
