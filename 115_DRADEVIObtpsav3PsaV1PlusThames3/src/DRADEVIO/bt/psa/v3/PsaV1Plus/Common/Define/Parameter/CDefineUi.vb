' Holds the input-limit definitions for UI items: numeric ranges, string lengths and enum
' selections, plus a collection of CDefineLength that is read from and written to XML files under
' the application's startup folder. Each range class has three steps. Copy makes a new instance.
' Init_MaxLength sets wide starting limits. Get_CompositionValue merges in another definition,
' lowering upper limits and raising lower ones. Init_MaxLength is meant to run first so the merges
' have a ceiling and floor to narrow. CDefineLong and CDefineString pass these calls on to their
' nested range objects. Loading and saving use XmlSerializer, and on any exception they return
' Nothing or False instead of throwing.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Const
Imports System.Xml.Serialization
Imports System.IO
Imports System.Windows.Forms

Namespace Global.DRADEVIO.bt.psa.v3.PsaV1Plus.Common.Define.Parameter


#Region "XML読込クラス"
''' <summary>
''' Typed wrapper over CollectionBase's inner List. XmlSerializer rebuilds the collection through
''' the public Add method and the Integer indexer, so both must stay public.
''' </summary>
Public Class CDefineLengthCollection
    Inherits System.Collections.CollectionBase

#Region "コンストラクタ"
    Public Sub New()

    End Sub
#End Region


    ''' <summary>
    ''' An index outside 0 to Count-1 throws from the inner list instead of returning Nothing.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CDefineLength
        Get
            Return CType(List(index), CDefineLength)
        End Get
        Set(ByVal value As CDefineLength)
            List(index) = value
        End Set
    End Property


    Public Function Add(ByVal value As CDefineLength) As Integer
        Dim wValue As Integer
        ' The result is the zero-based position where the item was added.
        wValue = List.Add(value)
        Return wValue
    End Function

    Public Function IndexOf(ByVal value As CDefineLength) As Integer
        Dim wValue As Integer
        ' Returns -1 when the item is not in the collection.
        wValue = List.IndexOf(value)
        Return wValue
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CDefineLength)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CDefineLength)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CDefineLength) As Boolean
        Dim wValue As Boolean
        wValue = List.Contains(value)
        Return wValue
    End Function

#Region "UI項目取得"
    ''' <summary>
    ''' UI項目定義ファイルから取得
    ''' </summary>
    Public Shared Function LoadOriginalErase() As CDefineLengthCollection
        '返還用領域の確保
        Dim wResult As CDefineLengthCollection

        '一旦設定ファイル(XMLデータファイル)より、Collectionに設定
        wResult = LoadFromFile(Application.StartupPath + "\SystemData\OriginalEraseLengthDefine.xml")

        ' Returns Nothing when the file is missing or its XML does not match, because LoadFromFile
        ' swallows the error, so callers must check for Nothing.
        Return wResult
    End Function
    ''' <summary>
    ''' Works the same as LoadOriginalErase but reads the center-erase definition file.
    ''' </summary>
    Public Shared Function LoadCenterErase() As CDefineLengthCollection
        '返還用領域の確保
        Dim wResult As CDefineLengthCollection

        '一旦設定ファイル(XMLデータファイル)より、Collectionに設定
        wResult = LoadFromFile(Application.StartupPath + "\SystemData\CenterEraseLengthDefine.xml")

        Return wResult
    End Function

    '設定ファイル読込
    Private Shared Function LoadFromFile(ByVal _FileName As String) As CDefineLengthCollection
        '返還用領域の確保
        Dim wResult As CDefineLengthCollection

        'シリアライザオブジェクトの生成
        Dim xs As XmlSerializer
        ' Starts as Nothing so the Catch can tell whether the stream was opened before the failure
        ' and only close it then.
        Dim fs As FileStream = Nothing
        ' Any failure here, such as a missing file, malformed XML or wrong root element, ends in
        ' the Catch with a Nothing result.
        Try
            xs = New XmlSerializer(GetType(CDefineLengthCollection))

            'ファイル読込ストリームの生成
            fs = New FileStream(_FileName, FileMode.Open)

            'シリアライズストリームからオブジェクトに逆シリアル化
            wResult = CType(xs.Deserialize(fs), CDefineLengthCollection)

            '後処理
            fs.Close()
            Return wResult
        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The file name is joined straight onto Application.StartupPath, so it must begin with a
    ''' backslash, for example "\SystemData\X.xml". An existing file is overwritten. Returns False
    ''' on any exception.
    ''' </summary>
    Public Function Save(ByVal _FileName As String) As Boolean
        'シリアライザオブジェクトの生成
        Dim xs As XmlSerializer
        Dim sw As StreamWriter = Nothing

        Try
            xs = New XmlSerializer(Me.GetType)
            sw = New StreamWriter(Application.StartupPath + _FileName)
            'シリアライズストリームに出力
            xs.Serialize(sw, Me)
            sw.Close()
            '処理成功
            Return True
        Catch ex As Exception
            If sw IsNot Nothing Then sw.Close()
            Return False
        End Try
    End Function
#End Region

End Class
#End Region

#Region "同梱物情報一覧定義ファイル用　同梱物情報定義Class"
''' <summary>
''' Definition of a numeric item: three flags, a range-type string that nothing here reads, and the
''' numeric limits held in LongSelectionRangeInfo.
''' </summary>
Public Class CDefineLong
    Public Enabled As Boolean
    Public ItemCheck As Boolean
    Public Necessary As Boolean
    Public SelectionRangeType As String
    Public LongSelectionRangeInfo As New CLongSelectionRangeInfo
#Region "コピー"
    ''' <summary>
    ''' The nested range goes through its own Copy, so narrowing the copy's range does not change
    ''' the original.
    ''' </summary>
    Public Function Copy() As CDefineLong
        Dim wCopy As New CDefineLong

        With wCopy
            .Enabled = Me.Enabled
            .ItemCheck = Me.ItemCheck
            .Necessary = Me.Necessary
            .SelectionRangeType = Me.SelectionRangeType
            .LongSelectionRangeInfo = Me.LongSelectionRangeInfo.Copy
        End With

        Return wCopy


    End Function
#End Region

#Region "文字列有効桁数の最大範囲を設定する"
    ''' <summary>
    ''' 数値型最大桁数⇒InitValue
    ''' </summary>
    ''' <param name="initValue">選択範囲[数値]Length</param>
    Public Sub Init_MaxLength(ByVal initValue As Integer)
        '選択範囲[数値]Length
        Me.LongSelectionRangeInfo.Init_MaxLength(initValue)

    End Sub
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    ''' <param name="decimalDigit">少数桁数</param>
    Public Sub Get_CompositionValue(ByVal objSource As CDefineLong, ByVal decimalDigit As Integer)
        ' Passes the source's outer Necessary flag, not the nested one, so the merge ORs that flag
        ' into this item's nested Necessary.
        With objSource
            '選択範囲[数値]
            Me.LongSelectionRangeInfo.Get_CompositionValue(.LongSelectionRangeInfo, decimalDigit, .Necessary)
        End With
    End Sub
#End Region

End Class
''' <summary>
''' String counterpart of CDefineLong; its limits live in StringSelectionRangeInfo.
''' </summary>
Public Class CDefineString
    Public Enabled As Boolean
    Public ItemCheck As Boolean
    Public Necessary As Boolean
    Public SelectionRangeType As String
    Public StringSelectionRangeInfo As New CStringSelectionRangeInfo


#Region "コピー"
    Public Function Copy() As CDefineString
        Dim wCopy As New CDefineString
        With wCopy
            .Enabled = Me.Enabled
            .ItemCheck = Me.ItemCheck
            .Necessary = Me.Necessary
            .SelectionRangeType = Me.SelectionRangeType
            .StringSelectionRangeInfo = Me.StringSelectionRangeInfo.Copy
        End With

        Return wCopy

    End Function
#End Region

#Region "文字列有効桁数の最大範囲を設定する"
    ''' <summary>
    ''' 文字列型最大桁数⇒InitValue
    ''' </summary>
    ''' <param name="initValue">選択範囲[数値]Length</param>
    Public Sub Init_MaxLength(ByVal initValue As Integer)
        '選択範囲[数値]Length
        Me.StringSelectionRangeInfo.Init_MaxLength(initValue)

    End Sub
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    Public Sub Get_CompositionValue(ByVal objSource As CDefineString)
        ' Strings have no decimal places, so only the source's range and its outer Necessary flag
        ' are passed on.
        With objSource
            '選択範囲[文字列]
            Me.StringSelectionRangeInfo.Get_CompositionValue(.StringSelectionRangeInfo, .Necessary)

        End With
    End Sub
#End Region

End Class


#End Region
#Region "選択範囲[列挙]リスト定義 中身"
''' <summary>
''' Pairs an array size with an enum-selection string; neither value is interpreted in this file.
''' </summary>
Public Class CEnumSelectionList
    Public ArraySize As Integer
    Public EnumSelection As String

#Region "コピー"
    Public Function Copy() As CEnumSelectionList
        Dim wCopy As New CEnumSelectionList

        With wCopy
            .ArraySize = Me.ArraySize
            .EnumSelection = Me.EnumSelection
        End With

        Return wCopy

    End Function
#End Region

End Class
#End Region

#Region "選択範囲[列挙]定義 中身"
Public Class CEnumSelectionRangeInfo
    Public EnumSelectionList As New CEnumSelectionList
    Public Necessary As Boolean


#Region "コピー"
    ''' <summary>
    ''' The nested list is copied through its own Copy, so the two instances share no list object.
    ''' </summary>
    Public Function Copy() As CEnumSelectionRangeInfo
        Dim wCopy As New CEnumSelectionRangeInfo

        With wCopy
            .EnumSelectionList = Me.EnumSelectionList.Copy
            .Necessary = Me.Necessary
        End With

        Return wCopy

    End Function
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    ''' <param name="bNecessary">必要項目フラグ</param>
    Public Sub Get_CompositionValue(ByVal objSource As CEnumSelectionRangeInfo, ByVal bNecessary As Boolean)

        ' Only the Necessary flag is merged, as an OR: once True it stays True, and none of
        ' objSource's own fields are read.
        With objSource
            '必要項目
            If Me.Necessary = False Then Me.Necessary = bNecessary
        End With

    End Sub
#End Region

End Class
#End Region

#Region "選択範囲[数値]定義 中身(Char)"
''' <summary>
''' Numeric limits stored as Long values; unlike CLongSelectionRangeInfo it has no Necessary flag.
''' </summary>
Public Class CLengthSelectionRangeInfo

    Public Max As Long
    Public Min As Long
    Public intStep As Long
    Public MaxLength As Integer
    Public MaxRange As Long
    Public MinRange As Long


#Region "コピー"
    ''' <summary>
    ''' MaxLength is not copied, so the copy starts with MaxLength 0.
    ''' </summary>
    Public Function Copy() As CLengthSelectionRangeInfo
        Dim wCopy As New CLengthSelectionRangeInfo


        With wCopy
            .Max = Me.Max
            .Min = Me.Min
            .MaxRange = Me.MaxRange
            .MinRange = Me.MinRange
            .intStep = Me.intStep

        End With

        Return wCopy

    End Function
#End Region

#Region "文字列有効桁数の最大範囲を設定する"
    ''' <summary>
    ''' 数値型最大桁数⇒InitValue
    ''' </summary>
    ''' <param name="initValue">選択範囲[数値]Length</param>
    Public Sub Init_MaxLength(ByVal initValue As Integer)

        Me.MaxLength = initValue

        ' The bound depends only on how many digits initValue has, not on its value. Example:
        ' initValue 12 has two digits, so "9" is padded to "99" and the result is 99+1 = 100.
        ' MaxRange and Max both get this value.
        Me.MaxRange = CType(9.ToString.PadLeft(Len(initValue.ToString), "9"c), Long) + 1
        Me.Max = CType(9.ToString.PadLeft(Len(initValue.ToString), "9"c), Long) + 1
        ' A floor of -1 lets any source Min of zero or more win the larger-value test in
        ' Get_CompositionValue.
        Me.MinRange = -1
        Me.Min = -1

    End Sub
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    ''' <param name="decimalDigit">少数桁数</param>
    Public Sub Get_CompositionValue(ByVal objSource As CLengthSelectionRangeInfo, ByVal decimalDigit As Integer, ByVal bNecessary As Boolean)
        ' Example: MaxLength 10, source Max 500 and decimalDigit 2 give wLen 3+1 = 4, so MaxLength
        ' drops to 4. A negative Max counts its minus sign as a character.
        Dim wLen As Integer

        With objSource
            '選択範囲[数値]Length
            If .Max <> 0 Then
                wLen = Len(.Max.ToString)
                ' Long.ToString never yields an empty string, so this test always passes once Max
                ' is non-zero.
                If wLen <> 0 Then


                    If decimalDigit > 0 Then
                        wLen += 1
                    End If
                    If wLen < Me.MaxLength Then Me.MaxLength = wLen
                End If
            End If

            '選択範囲[数値]Max
            If .Max < Me.Max Then Me.Max = .Max
            '選択範囲[数値]Min
            If .Min > Me.Min Then Me.Min = .Min
            '選択範囲[数値]MaxRange
            If .MaxRange < Me.MaxRange Then Me.MaxRange = .MaxRange
            '選択範囲[数値]MinRange
            If .MinRange > Me.MinRange Then Me.MinRange = .MinRange

        End With

    End Sub
#End Region

End Class
#End Region

#Region "選択範囲[数値]定義 中身"
''' <summary>
''' Numeric limits for CDefineLong. Merges narrow MaxRange and MinRange, while Max and Min stay as
''' loaded.
''' </summary>
Public Class CLongSelectionRangeInfo

    Public Max As Long
    Public Min As Long
    Public intStep As Long
    Public MaxLength As Integer
    Public MaxRange As Long
    Public MinRange As Long
    Public Necessary As Boolean


#Region "コピー"
    ''' <summary>
    ''' Only Max, Min, intStep and Necessary are carried over; MaxLength, MaxRange and MinRange
    ''' start at 0 in the copy.
    ''' </summary>
    Public Function Copy() As CLongSelectionRangeInfo
        Dim wCopy As New CLongSelectionRangeInfo


        With wCopy
            .Max = Me.Max
            .Min = Me.Min
            .intStep = Me.intStep
            .Necessary = Me.Necessary

        End With

        Return wCopy

    End Function
#End Region

#Region "文字列有効桁数の最大範囲を設定する"
    ''' <summary>
    ''' 数値型最大桁数⇒InitValue
    ''' </summary>
    ''' <param name="initValue">選択範囲[数値]Length</param>
    Public Sub Init_MaxLength(ByVal initValue As Integer)

        Me.MaxLength = initValue

        ' Unlike the Char variant, Max and Min are left unchanged. Necessary is reset so that only
        ' the later merges set it.
        Me.MaxRange = CType(9.ToString.PadLeft(Len(initValue.ToString), "9"c), Long) + 1
        Me.MinRange = -1
        Me.Necessary = False

    End Sub
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    ''' <param name="decimalDigit">少数桁数</param>
    Public Sub Get_CompositionValue(ByVal objSource As CLongSelectionRangeInfo, ByVal decimalDigit As Integer, ByVal bNecessary As Boolean)
        ' Example after Init_MaxLength(5), which gives MaxLength 5, MaxRange 10 and MinRange -1.
        ' Merging Max 8, Min 1 and decimalDigit 0 gives wLen 1, so MaxLength becomes 1. Since 8 is
        ' less than 10, MaxRange becomes 8. Since 1 is greater than -1, MinRange becomes 1.
        Dim wLen As Integer

        With objSource
            '選択範囲[数値]Length
            If .Max <> 0 Then
                wLen = Len(.Max.ToString)
                If wLen <> 0 Then
                    If decimalDigit > 0 Then
                        wLen += 1
                    End If
                    If wLen < Me.MaxLength Then Me.MaxLength = wLen
                End If
                '選択範囲[数値]Max
                If .Max < Me.MaxRange Then Me.MaxRange = .Max
            End If
            '選択範囲[数値]Min
            If .Min > Me.MinRange Then Me.MinRange = .Min
            '必要項目
            If Me.Necessary = False Then Me.Necessary = bNecessary
        End With

    End Sub
#End Region

End Class
#End Region

#Region "選択範囲[文字列]定義"
''' <summary>
''' String limits: the source's Max acts as a length cap that is merged into MaxLength, together
''' with a character-code list, an ASCII id and a format-check number.
''' </summary>
Public Class CStringSelectionRangeInfo
    Public Max As Integer
    Public CharCodeList As New CCharCodeList
    Public AsciiID As Integer
    Public FormatCheckPattern As Integer
    Public MaxLength As Integer
    Public Necessary As Boolean


#Region "コピー"

    ''' <summary>
    ''' MaxLength is not copied, so Init_MaxLength must run on the copy before any merge.
    ''' </summary>
    Public Function Copy() As CStringSelectionRangeInfo
        Dim wCopy As New CStringSelectionRangeInfo


        With wCopy
            .Max = Me.Max
            .CharCodeList = Me.CharCodeList.Copy
            .AsciiID = Me.AsciiID
            .FormatCheckPattern = Me.FormatCheckPattern
            .Necessary = Me.Necessary
        End With

        Return wCopy

    End Function
#End Region

#Region "文字列有効桁数の最大範囲を設定する"
    ''' <summary>
    ''' 数値型最大桁数⇒InitValue
    ''' </summary>
    ''' <param name="initValue">選択範囲[数値]Length</param>
    Public Sub Init_MaxLength(ByVal initValue As Integer)

        ' Resets Necessary so that merges OR the flag in from a False start.
        Me.MaxLength = initValue
        Me.Necessary = False

    End Sub
#End Region

#Region "選択範囲を定義に合成する"
    ''' <summary>
    ''' 同梱物情報一覧の定義情報を選択範囲に合成する
    ''' </summary>
    ''' <param name="objSource">合成する選択範囲</param>
    Public Sub Get_CompositionValue(ByVal objSource As CStringSelectionRangeInfo, ByVal bNecessary As Boolean)

        ' A source Max of 0 means no cap and is skipped. Example: with MaxLength 64, a source Max
        ' of 20 lowers it to 20, while a source Max of 100 leaves it at 64.
        With objSource
            '選択範囲[数値]Max
            If .Max <> 0 Then
                '同梱物情報一覧定義の方が小さい場合
                If .Max < Me.MaxLength Then
                    '同梱物情報一覧定義内容を設定する
                    Me.MaxLength = .Max
                End If
            End If
            '必要項目
            If Me.Necessary = False Then Me.Necessary = bNecessary
        End With

    End Sub


#End Region


End Class
#End Region

End Namespace
