' Defines the pattern rows used by custom pattern entries: a row of three groups, a per-function
' selection of which pattern applies to copy and to scan, and a typed list of rows. CPatternList
' wraps CollectionBase so that its typed members accept only CPatternSetting items. Its Copy and
' Equals walk the rows by index and call each row's own Copy and Equals. Every class here follows
' the same Copy/Equals pair as the other parameter classes, so a caller can take a working copy,
' edit it, and compare it with the original to detect changes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>パターン設定クラス</summary>
    Public Class CPatternSetting


        ''' <summary>1ライン</summary>
        Private myGroup1 As String = ""
        ''' <summary>2ライン</summary>
        Private myGroup2 As String = ""
        ''' <summary>3ライン</summary>
        Private myGroup3 As String = ""

        ''' <summary>1ライン</summary>
        <XmlElement(ElementName:="Group1")> _
        Public Property Group1() As String
            Get
                Return myGroup1
            End Get
            Set(ByVal value As String)
                myGroup1 = value
            End Set
        End Property

        ''' <summary>2ライン</summary>
        <XmlElement(ElementName:="Group2")> _
        Public Property Group2() As String
            Get
                Return myGroup2
            End Get
            Set(ByVal value As String)
                myGroup2 = value
            End Set
        End Property

        ''' <summary>3ライン</summary>
        <XmlElement(ElementName:="Group3")> _
        Public Property Group3() As String
            Get
                Return myGroup3
            End Get
            Set(ByVal value As String)
                myGroup3 = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CPatternSetting].</summary>
        Public Sub New()

        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CPatternSetting
            'インスタンス生成
            Dim objAns As New CPatternSetting

            With objAns
                ' Only three strings are copied, and strings are immutable, so the copy is fully
                ' independent.
                .Group1 = Me.Group1
                .Group2 = Me.Group2
                .Group3 = Me.Group3
            End With
            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CPatternSetting) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and stops at the first group
            ' that differs.
            With objInfo
                'Group1
                If Not Me.Group1.Equals(.Group1) Then Return False
                'Group2
                If Not Me.Group2.Equals(.Group2) Then Return False
                'Group3
                If Not Me.Group3.Equals(.Group3) Then Return False

            End With
            Return True
        End Function
    End Class

    ''' <summary>パターン設定(機能単位)クラス</summary>
    Public Class CPatternSettingSelect

        ''' <summary>
        ''' These are named values for the selection; the ForCopy and Scan setters accept any
        ''' string, so nothing here limits them to these six.
        ''' </summary>
        Public Const Select_Full As String = "Full" '100026 sharedFuncNameより追加
        Public Const Select_Standard As String = "Standard" '100027 sharedFuncNameより追加
        Public Const Select_Basic As String = "Basic" '100028 sharedFuncNameより追加
        Public Const Select_Custom1 As String = "Custom1"
        Public Const Select_Custom2 As String = "Custom2"
        Public Const Select_Custom3 As String = "Custom3"

        ''' <summary>
        ''' Both selections default to Basic. The copy selection is exposed as ForCopy but written
        ''' to XML as the element Copy, because the name Copy is already taken by the method of that
        ''' name.
        ''' </summary>
        Private myCopy As String = Select_Basic
        Private myScan As String = Select_Basic

        ''' <summary>コピー</summary>
        <XmlElement(ElementName:="Copy")> _
        Public Property ForCopy() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        ''' <summary>スキャンtoPC</summary>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CPatternSettingSelect].</summary>
        Public Sub New()

        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CPatternSettingSelect
            'インスタンス生成
            Dim objAns As New CPatternSettingSelect

            With objAns
                .ForCopy = Me.ForCopy
                .Scan = Me.Scan
            End With

            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CPatternSettingSelect) As Boolean
            ' objInfo must not be Nothing; the copy selection is compared before the scan
            ' selection.
            With objInfo
                'コピー
                If Not Me.ForCopy.Equals(.ForCopy) Then Return False
                'スキャンtoPC
                If Not Me.Scan.Equals(.Scan) Then Return False

            End With
            Return True
        End Function
    End Class

    ''' <summary>パターン設定クラスのリスト</summary>
    <XmlType("PatternList")> _
    Public Class CPatternList
        Inherits CollectionBase

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        ''' <summary>インデクサ</summary>
        Default Public Property Item(ByVal index As Integer) As CPatternSetting
            Get
                ' An index outside 0 to Count - 1 throws from the underlying list.
                Return CType(List(index), CPatternSetting)
            End Get
            Set(ByVal value As CPatternSetting)
                List(index) = value
            End Set
        End Property

        ''' <summary>列挙子の追加</summary>
        Public Function Add(ByVal value As CPatternSetting) As Integer
            ' Returns the index where the row was placed, which equals the Count before the call.
            ' CollectionBase's default validation rejects Nothing with an exception.
            Return (List.Add(value))
        End Function

        ''' <summary>IndexOf</summary>
        Public Function IndexOf(ByVal value As CPatternSetting) As Integer
            ' IndexOf, Contains and Remove match items through Object.Equals, not through the
            ' typed Equals of CPatternSetting. IndexOf returns -1 when nothing matches.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>列挙子の挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPatternSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>列挙子の削除</summary>
        Public Sub Remove(ByVal value As CPatternSetting)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>列挙子の存在確認</summary>
        ''' <param name="value">存在を確認したい列挙子</param>
        ''' <returns>含まれていればTrue</returns>
        Public Function Contains(ByVal value As CPatternSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>クラスにあるデータのクローンを作成して返します</summary>
        ''' <returns>クラスのコピー</returns>
        Public Function Copy() As CPatternList
            'インスタンスの生成
            Dim objKeyDevice As New CPatternList

            'キー数分Addメソッド
            For Count As Integer = 0 To Me.Count - 1
                ' The loop variable is named Count, so the bound is written as Me.Count to reach
                ' the list size. Each row is copied through CPatternSetting.Copy, so the new list
                ' holds new row objects in the same order, and an empty list gives an empty copy.
                objKeyDevice.Add(Me.Item(Count).Copy)
            Next

            Return objKeyDevice

        End Function
        ''' <summary>クラスのデータを比較して結果を返します</summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>データが一致すればTrue</returns>
        Public Function Equals(ByVal objInfo As CPatternList) As Boolean

            ' A Nothing argument counts as unequal instead of throwing, unlike the other Equals
            ' methods in these classes.
            If objInfo Is Nothing Then
                Return False
            End If

            '要素数が異なっていたらFalse
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            'キーの長さ分ループ
            For Count As Integer = 0 To Me.Count - 1
                ' Rows are compared by position, so the same rows in another order do not match:
                ' [A, B] against [B, A] fails at index 0.
                If objInfo.Item(Count).Equals(Me.Item(Count)) = False Then
                    Return False
                End If
            Next

            'すべての項目が一致していればTrueを返す
            Return True

        End Function

    End Class

End Namespace
