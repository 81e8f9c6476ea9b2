' Holds XML-mapped collections and records of device usage counters. Four typed lists built on
' CollectionBase hold print, copy, scan/fax and paper-sheet counter entries from the Parameter
' namespace. Each list offers typed Item, Add and Insert, a deep Copy through the elements' own
' Copy, an order-sensitive Equals, and GetByType lookups that turn an enum member into its name
' and return the Count of the first entry whose Type string matches, or -1. CDetailCounterInfo
' bundles two Parameter lists, and CEcoIndex holds three page counts as strings that start at "0".
' The enums serve as name tables, not numeric codes, because lookups compare member names with
' stored Type strings.
Imports System


Namespace AdminInfo.Counter

    ''' <summary>プリントカウンタ</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>プリントカウンターの種別 [用紙サイズ未設定]</summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' Members carry default values 0 to 8, but GetByType uses only their names, matched
            ''' against each entry's Type string; renaming a member changes which entry it finds,
            ''' while reordering has no effect on lookups.
            ''' </summary>
            BwTotal                                 '白黒合計
            FullColorTotal                          'カラー合計
            BiColorTotal                            '2色
            BwLarge                                 '白黒大サイズ
            FullColorLarge                          'カラー大サイズ
            BiColorLarge                            '2色大サイズ
            ''' <summary>
            ''' These three members have no counterpart in ETotalPrintCounterTypeA4, so only
            ''' GetByType can ask for them.
            ''' </summary>
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

        ''' <summary>プリントカウンターの種別</summary>
        Public Enum ETotalPrintCounterTypeA4
            ''' <summary>
            ''' Holds the first six names of ETotalPrintCounterType and nothing else, so for those
            ''' six both lookups search for the same Type string and return the same counter.
            ''' </summary>
            BwTotal                                 '白黒合計
            FullColorTotal                          'カラー合計
            BiColorTotal                            '2色
            BwLarge                                 '白黒大サイズ
            FullColorLarge                          'カラー大サイズ
            BiColorLarge                            '2色大サイズ
        End Enum

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCPrintCounterInfoListオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            'なし
        End Sub

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : 値の取得、書き込み
        ' 返り値         : CPrintCounterInfoオブジェクト
        ' 機能説明       : 指定されたインデックスの要素を取得、設定する
        ' 備考           : なし
        '*****************************************************************************
        Public Default Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                ' CType converts the stored Object back to the element type; an index outside 0 to
                ' Count - 1 makes List.Item throw ArgumentOutOfRangeException.
                Return CType(List.Item(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                ' Writes go through CollectionBase.List, so its validation runs and a Nothing
                ' value raises ArgumentNullException; every stored element is therefore
                ' non-Nothing.
                List.Item(index) = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : オブジェクトを追加する
        ' 返り値         : 追加した位置のインデックス
        ' 機能説明       : CPrintCounterInfoオブジェクトを追加する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Add(ByVal Value As Parameter.CPrintCounterInfo) As Integer
            ' Returns the index the entry was placed at, which is always the previous Count;
            ' Nothing is rejected with ArgumentNullException. XmlSerializer also uses a public Add
            ' like this one to refill the list when reading XML.
            Return (List.Add(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : オブジェクトのインデックスを返す
        ' 返り値         : インデックス
        ' 機能説明       : CPrintCounterInfoオブジェクトのインデックスを返す
        ' 備考           : なし
        '*****************************************************************************
        Public Function IndexOf(ByVal Value As Parameter.CPrintCounterInfo) As Integer
            ' Searches with Equals(Object) on the stored elements, not with their typed Equals
            ' overload, and returns -1 when nothing matches.
            Return (List.IndexOf(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : オブジェクトを挿入する
        ' 返り値         : なし
        ' 機能説明       : CPrintCounterInfoオブジェクトを挿入する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal Value As Parameter.CPrintCounterInfo)
            ' index may range from 0 to Count; Count appends, and entries at or after index shift
            ' up by one.
            List.Insert(index, Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : オブジェクトを削除する
        ' 返り値         : なし
        ' 機能説明       : CPrintCounterInfoオブジェクトを削除する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Remove(ByVal Value As Parameter.CPrintCounterInfo)
            ' Removes the first element that Equals(Object) matches; CollectionBase raises
            ' ArgumentException when no element matches.
            List.Remove(Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 機能           : オブジェクトがリスト中にあるかを検査する
        ' 返り値         : リストにあればTrue
        ' 機能説明       : CPrintCounterInfoオブジェクトがリスト中にあるかを検査する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Contains(ByVal Value As Parameter.CPrintCounterInfo) As Boolean
            ' Uses the same Equals(Object) search as IndexOf, so the answer depends on how the
            ' element type defines equality.
            Return List.Contains(Value)
        End Function

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CPrintCounterInfoListオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CPrintCounterInfoList
            ' Builds a deep copy: each element's own Copy is added in the same order, so the new
            ' list can be changed without affecting this one. No element can be Nothing, because
            ' the list rejects Nothing on every write.
            Dim cInfoList As New CPrintCounterInfoList
            For intIndex As Integer = 0 To Me.Count - 1
                ' Item returns the stored element, and Copy on it produces the new object that
                ' goes into the new list.
                cInfoList.Add(Me.Item(intIndex).Copy())
            Next
            Return cInfoList
        End Function

        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ） False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' A Nothing argument gives False rather than an exception.
            If objInfo Is Nothing Then Return False

            ' Lists of different lengths can never match, so this avoids walking the entries.
            If (objInfo.Count <> Me.Count) Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Order-sensitive: element i of the argument is compared with element i of this
                ' list through the element type's own Equals, so the same entries in another order
                ' give False. Two empty lists are equal.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
            Next

            Return True
        End Function


        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 関数名         : GetByType
        ' 機能           : プリントカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : プリントカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
            ' Enum ToString yields the member name, for example FullColorTotal becomes
            ' "FullColorTotal", and that text is what is matched against each entry's Type.
            Dim strType As String = _Type.ToString
            ' Here Count is the list's element count from CollectionBase, not a counter value; the
            ' loop does not run for an empty list, which then returns -1.
            For i As Integer = 0 To Count - 1
                ' Ordinal, case-sensitive match; the first matching entry wins, so a later
                ' duplicate Type is never reached.
                If Item(i).Type.Equals(strType) = True Then
                    ' Trace: entries ("BwTotal", 120) and ("FullColorTotal", 35) with
                    ' FullColorTotal requested skip index 0 and return 35 at index 1. The entry's
                    ' Count goes through Convert.ToInt64, so a value it cannot convert raises an
                    ' exception instead of returning -1.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 marks that no entry has the requested Type, for example BiColorTotal in the list
            ' above.
            Return -1
        End Function


        '*****************************************************************************
        ' クラス         : CPrintCounterInfoList
        ' 関数名         : GetByTypeA4
        ' 機能           : プリントカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : プリントカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByTypeA4(ByVal _Type As ETotalPrintCounterTypeA4) As Int64
            ' Same search as GetByType; only the set of names a caller can pass differs.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                ' Ordinal match of the entry's Type against the member name; the first match wins.
                If Item(i).Type.Equals(strType) = True Then
                    ' For example, BwLarge finds the entry typed "BwLarge" and returns its Count
                    ' converted to Int64.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 when no entry matches, as in GetByType.
            Return -1
        End Function

    End Class

    ''' <summary>コピーカウンタ</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>コピーカウンタの種別</summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' Only the names matter to GetByType; MonoColorTotal and MonoColorLarge exist here but
            ''' in neither print counter enum.
            ''' </summary>
            BwTotal                                 '白黒合計
            FullColorTotal                          'カラー合計
            MonoColorTotal                          '単色合計
            BiColorTotal                            '2色
            BwLarge                                 '白黒大サイズ
            FullColorLarge                          'カラー大サイズ
            MonoColorLarge
            BiColorLarge                            '2色大サイズ
        End Enum

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCCopyCounterInfoListオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : 値の取得、書き込み
        ' 返り値         : CCopyCounterInfoオブジェクト
        ' 機能説明       : 指定されたインデックスの要素を取得、設定する
        ' 備考           : なし
        '*****************************************************************************
        Public Default Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                ' CType turns the stored Object into the copy counter element; an out-of-range
                ' index makes List.Item throw.
                Return CType(List.Item(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                ' Goes through List, so a Nothing value is rejected with ArgumentNullException.
                List.Item(index) = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 関数名         : Add
        ' 機能           : オブジェクトを追加する
        ' 返り値         : 追加した位置のインデックス
        ' 機能説明       : CCopyCounterInfoオブジェクトを追加する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Add(ByVal Value As Parameter.CCopyCounterInfo) As Integer
            ' Appends and returns the new element's index; Nothing is rejected.
            Return (List.Add(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : オブジェクトのインデックスを返す
        ' 返り値         : インデックス
        ' 機能説明       : CCopyCounterInfoオブジェクトのインデックスを返す
        ' 備考           : なし
        '*****************************************************************************
        Public Function IndexOf(ByVal Value As Parameter.CCopyCounterInfo) As Integer
            ' Equals(Object) search over the stored entries; returns -1 when absent.
            Return (List.IndexOf(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : オブジェクトを挿入する
        ' 返り値         : なし
        ' 機能説明       : CCopyCounterInfoオブジェクトを挿入する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal Value As Parameter.CCopyCounterInfo)
            ' Valid index is 0 to Count, with Count appending; Nothing is rejected.
            List.Insert(index, Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : オブジェクトを削除する
        ' 返り値         : なし
        ' 機能説明       : CCopyCounterInfoオブジェクトを削除する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Remove(ByVal Value As Parameter.CCopyCounterInfo)
            ' Removes the first matching entry by Equals(Object); an absent value raises
            ' ArgumentException.
            List.Remove(Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 機能           : オブジェクトがリスト中にあるかを検査する
        ' 返り値         : リストにあればTrue
        ' 機能説明       : CCopyCounterInfoオブジェクトがリスト中にあるかを検査する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Contains(ByVal Value As Parameter.CCopyCounterInfo) As Boolean
            ' True when IndexOf would return 0 or more, using the same Equals(Object) test.
            Return List.Contains(Value)
        End Function

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CCopyCounterInfoListオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CCopyCounterInfoList
            ' Deep copy in the same order, built from each element's own Copy.
            Dim cInfoList As New CCopyCounterInfoList
            For intIndex As Integer = 0 To Me.Count - 1
                ' Each element's Copy is added, so the new list holds new element objects in the
                ' original order.
                cInfoList.Add(Me.Item(intIndex).Copy())
            Next
            Return cInfoList
        End Function

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ） False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' Nothing gives False and different counts give False; then entries are compared
            ' pairwise by position, as in the print counter list.
            If objInfo Is Nothing Then Return False

            If (objInfo.Count <> Me.Count) Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Element i of the argument calls its Equals with element i of this list; the
                ' first mismatch stops the loop.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
            Next

            Return True
        End Function

        '*****************************************************************************
        ' クラス         : CCopyCounterInfoList
        ' 関数名         : GetByType
        ' 機能           : コピーカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : コピーカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
            ' The member name is the search key: MonoColorTotal looks for Type "MonoColorTotal",
            ' the first match wins, and -1 comes back when it is absent.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) = True Then
                    ' Convert.ToInt64 raises an exception for a Count value it cannot convert.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 when no entry carried the requested name, including for an empty list.
            Return -1
        End Function

    End Class

    ''' <summary>
    ''' スキャン/ファックスカウンタ
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>スキャン/ファックスカウンタの種別</summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' As with the other counter enums, only the member names are used, as Type strings in
            ''' GetByType.
            ''' </summary>
            DocumentReadTotal                       '原稿読合計
            DocumentReadLarge                       '原稿読大
            FaxReceive                              'ファックス受
            FaxSend                                 'ファックス送
            ScanPrintBwTotal                        'スキャンプリント白黒合計
            ScanPrintColorTotal                     'スキャンプリントカラー合計
            ScanPrintBwLarge                        'スキャンプリント白黒大
            ScanPrintColorLarge                     'スキャンプリントカラー大
            PptxOcrOff                              'PPTXOCROff
            NetworkFaxSendBWTotal
            NetworkFaxSendColorTotal
            ScanSendBWTotal
            ScanSendColorTotal
        End Enum

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCScanFaxCounterInfoListオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : 値の取得、書き込み
        ' 返り値         : CScanFaxCounterInfoオブジェクト
        ' 機能説明       : 指定されたインデックスの要素を取得、設定する
        ' 備考           : なし
        '*****************************************************************************
        Public Default Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                ' Casts the stored Object back to the scan/fax counter element; out-of-range
                ' indexes throw.
                Return CType(List.Item(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                ' Setting through List runs CollectionBase validation, so Nothing cannot be
                ' stored.
                List.Item(index) = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : オブジェクトを追加する
        ' 返り値         : 追加した位置のインデックス
        ' 機能説明       : CScanFaxCounterInfoオブジェクトを追加する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Add(ByVal Value As Parameter.CScanFaxCounterInfo) As Integer
            ' Appends, returns the new index, and rejects Nothing through CollectionBase
            ' validation.
            Return (List.Add(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : オブジェクトのインデックスを返す
        ' 返り値         : インデックス
        ' 機能説明       : CScanFaxCounterInfoオブジェクトのインデックスを返す
        ' 備考           : なし
        '*****************************************************************************
        Public Function IndexOf(ByVal Value As Parameter.CScanFaxCounterInfo) As Integer
            ' Returns the first index whose element Equals(Object) the value, or -1.
            Return (List.IndexOf(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : オブジェクトを挿入する
        ' 返り値         : なし
        ' 機能説明       : CScanFaxCounterInfoオブジェクトを挿入する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal Value As Parameter.CScanFaxCounterInfo)
            ' index may be 0 to Count; later entries shift up by one.
            List.Insert(index, Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : オブジェクトを削除する
        ' 返り値         : なし
        ' 機能説明       : CScanFaxCounterInfoオブジェクトを削除する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Remove(ByVal Value As Parameter.CScanFaxCounterInfo)
            ' An absent value makes CollectionBase raise ArgumentException rather than doing
            ' nothing.
            List.Remove(Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 機能           : オブジェクトがリスト中にあるかを検査する
        ' 返り値         : リストにあればTrue
        ' 機能説明       : CScanFaxCounterInfoオブジェクトがリスト中にあるかを検査する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Contains(ByVal Value As Parameter.CScanFaxCounterInfo) As Boolean
            ' Same Equals(Object) test as IndexOf.
            Return List.Contains(Value)
        End Function

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CScanFaxCounterInfoListオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CScanFaxCounterInfoList
            ' Copies each element through its own Copy, keeping the order.
            Dim cInfoList As New CScanFaxCounterInfoList
            For intIndex As Integer = 0 To Me.Count - 1
                ' Element Copy results are added, never the originals.
                cInfoList.Add(Me.Item(intIndex).Copy())
            Next
            Return cInfoList
        End Function

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ） False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' Nothing and a different count both give False before any element is compared.
            If objInfo Is Nothing Then Return False

            If (objInfo.Count <> Me.Count) Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Position-by-position comparison using the element type's Equals; reordered lists
                ' are unequal.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
            Next

            Return True
        End Function

        '*****************************************************************************
        ' クラス         : CScanFaxCounterInfoList
        ' 関数名         : GetByType
        ' 機能           : スキャン/ファックスカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : スキャン/ファックスカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64
            ' Looks up the first entry whose Type equals the member name, for example "FaxSend"
            ' for FaxSend, and returns its Count as Int64, or -1 if none matches.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) = True Then
                    ' Convert.ToInt64 of the entry's Count; an unconvertible value raises an
                    ' exception instead of giving -1.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 means no entry with that Type, including for an empty list.
            Return -1
        End Function

    End Class

    ''' <summary>部位別情報</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        ''' <summary>
        ''' Both lists are created in the constructor; the setters accept any reference, including
        ''' Nothing, which makes Copy and Equals throw.
        ''' </summary>
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As Parameter.CModeCounterInfoList

        'プロパティ
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                ' Returns the held list itself, so changes made through it alter this object.
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CBySizeCounterInfoList)
                ' Stores the caller's list reference without copying it.
                myBySizeCounterInfoList = Value
            End Set
        End Property
        ''' <summary>
        ''' Second list of the pair; like BySizeCounterInfoList it is created in the constructor and
        ''' its setter stores the reference as given.
        ''' </summary>
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CDetailCounterInfo
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCDetailCounterInfoオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            ' Creating both lists here means a new object, including one that XmlSerializer builds
            ' through this constructor, starts with empty lists instead of Nothing.
            myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
            myModeCounterInfoList = New Parameter.CModeCounterInfoList
        End Sub

        '*****************************************************************************
        ' クラス         : CDetailCounterInfo
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CDetailCounterInfoオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CDetailCounterInfo
            ' The constructor already allocates two empty lists; the next lines replace them with
            ' copies of this object's lists.
            Dim cInfo As New CDetailCounterInfo
            With cInfo
                ' Assigns the result of each list's own Copy, so this instance's list references
                ' are never handed to the new object directly.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CDetailCounterInfo
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing. Equality of each list is decided by that list type's
            ' own Equals, and the size list is checked before the mode list.
            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>エコインデックス</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
        ''' <summary>
        ''' No initializers here: the constructor sets all three to "0", so a new object compares
        ''' equal to another new one.
        ''' </summary>
        Private myColorPrintPage As String 'カラー印刷ページ
        Private myDuplexPrint As String '片面印刷ページ数
        Private myPageReduce As String '片面集約印刷ページ数

        ''' <summary>カラー印刷ページ</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返す</returns>
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property

        ''' <summary>片面印刷ページ数</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返す</returns>
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property

        ''' <summary>片面集約印刷ページ数</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返す</returns>
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CEcoIndex
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCEcoIndexオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            ' Starting at "0" rather than Nothing keeps Equals from throwing on a fresh object;
            ' the values stay strings and are never parsed here.
            myColorPrintPage = "0"
            myDuplexPrint = "0"
            myPageReduce = "0"
        End Sub

        '*****************************************************************************
        ' クラス         : CEcoIndex
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CEcoIndexオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CEcoIndex
            ' The new object starts at "0" in all three fields, which the next lines overwrite
            ' with this object's values.
            Dim cInfo As New CEcoIndex
            With cInfo
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CEcoIndex
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' objInfo must not be Nothing; the comparison is ordinal, so "0" and "00" count as
            ' different here.
            With objInfo
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                If Me.PageReduce.Equals(.PageReduce) = False Then Return False
            End With

            ' Reached only when all three counts matched as text.
            Return True
        End Function

    End Class

    ''' <summary>用紙カウンタ</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>用紙カウンタの種別</summary>
        Public Enum EPaperSheetType
            ''' <summary>
            ''' GetByType matches these names as Type strings; PaperSizeLong also matches an entry
            ''' whose Type is "Long".
            ''' </summary>
            PrintPageTotal                          '総印刷ページ数
            A3                                      'A3
            A4                                      'A4
            B4                                      'B4
            B5                                      'B5
            Statement                               'Statement
            Letter                                  'Letter
            Legal                                   'Legal
            Ledger                                  'Ledger
            PaperSizeLong
            Other                                   'その他
        End Enum

        ''' <summary>用紙カウンタの種別</summary>
        Public Enum EPaperSheetTypeA4
            ''' <summary>
            ''' A subset of EPaperSheetType without A3, B4, Ledger and PaperSizeLong; GetByTypeA4
            ''' has no "Long" alias.
            ''' </summary>
            PrintPageTotal                          '総印刷ページ数
            A4                                      'A4
            B5                                      'B5
            Statement                               'Statement
            Letter                                  'Letter
            Legal                                   'Legal
            Other                                   'その他
        End Enum

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCPaperSheetInfoListオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            'なし
        End Sub

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : 値の取得、書き込み
        ' 返り値         : CPaperSheetCounterInfoオブジェクト
        ' 機能説明       : 指定されたインデックスの要素を取得、設定する
        ' 備考           : なし
        '*****************************************************************************
        Public Default Property Item(ByVal index As Integer) As Parameter.CPaperSheetCounterInfo
            Get
                ' Casts the stored Object back to the paper sheet element; an index outside 0 to
                ' Count - 1 throws.
                Return CType(List.Item(index), Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPaperSheetCounterInfo)
                ' Writes go through List, so Nothing raises ArgumentNullException and the list
                ' never holds Nothing.
                List.Item(index) = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : オブジェクトを追加する
        ' 返り値         : 追加した位置のインデックス
        ' 機能説明       : CPaperSheetCounterInfoオブジェクトを追加する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Add(ByVal Value As Parameter.CPaperSheetCounterInfo) As Integer
            ' Appends and returns the new index; CollectionBase rejects Nothing.
            Return (List.Add(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : オブジェクトのインデックスを返す
        ' 返り値         : インデックス
        ' 機能説明       : CPaperSheetCounterInfoオブジェクトのインデックスを返す
        ' 備考           : なし
        '*****************************************************************************
        Public Function IndexOf(ByVal Value As Parameter.CPaperSheetCounterInfo) As Integer
            ' Searches with Equals(Object) on the stored entries; -1 when none matches.
            Return (List.IndexOf(Value))
        End Function

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : オブジェクトを挿入する
        ' 返り値         : なし
        ' 機能説明       : CPaperSheetCounterInfoオブジェクトを挿入する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal Value As Parameter.CPaperSheetCounterInfo)
            ' Valid index is 0 to Count; entries from index onward move up one place.
            List.Insert(index, Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : オブジェクトを削除する
        ' 返り値         : なし
        ' 機能説明       : CPaperSheetCounterInfoオブジェクトを削除する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Remove(ByVal Value As Parameter.CPaperSheetCounterInfo)
            ' Raises ArgumentException if no entry matches the given value.
            List.Remove(Value)
        End Sub

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 機能           : オブジェクトがリスト中にあるかを検査する
        ' 返り値         : リストにあればTrue
        ' 機能説明       : CPaperSheetCounterInfoオブジェクトがリスト中にあるかを検査する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Contains(ByVal Value As Parameter.CPaperSheetCounterInfo) As Boolean
            ' Answers with the same Equals(Object) search as IndexOf.
            Return List.Contains(Value)
        End Function

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CPaperSheetInfoListオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CPaperSheetInfoList
            ' Deep copy through each element's Copy, in the same order.
            Dim cInfoList As New CPaperSheetInfoList
            For intIndex As Integer = 0 To Me.Count - 1
                cInfoList.Add(Me.Item(intIndex).Copy())
            Next
            Return cInfoList
        End Function

        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ） False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            ' Nothing and a count mismatch give False; after that, entries are compared by
            ' position.
            If objInfo Is Nothing Then Return False

            If (objInfo.Count <> Me.Count) Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Reordered entries make the lists unequal, since element i is compared only with
                ' element i.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then Return False
            Next

            Return True
        End Function


        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 関数名         : GetByType
        ' 機能           : 用紙サイズめカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : 用紙サイズめカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Int64
            ' The member name is the search key; EPaperSheetType.A4 looks for Type "A4".
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Item(i).Count)
                ElseIf strType = "PaperSizeLong" And Item(i).Type.Equals("Long") = True Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 when neither an exact name nor the "Long" alias matched any entry, including when
            ' the list is empty.
            Return -1
        End Function
        '*****************************************************************************
        ' クラス         : CPaperSheetInfoList
        ' 関数名         : GetByTypeA4
        ' 機能           : 用紙サイズめカウンタ種別からカウンタ情報取得
        ' 返り値         : カウンタ
        ' 機能説明       : 用紙サイズめカウンタ種別からカウンタ情報取得
        ' 備考           : なし
        '*****************************************************************************
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Int64
            ' Exact-name search only; unlike GetByType there is no "Long" alias.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                ' Ordinal, case-sensitive match on Type; the first match wins.
                If Item(i).Type.Equals(strType) = True Then
                    ' Trace: with entries ("PrintPageTotal", 500) and ("A4", 300), requesting A4
                    ' returns 300 from index 1.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 when no entry's Type equals the member name.
            Return -1
        End Function

    End Class

End Namespace
