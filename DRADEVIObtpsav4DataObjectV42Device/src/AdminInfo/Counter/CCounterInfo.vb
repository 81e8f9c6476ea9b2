' Holds device counter data as XML-serializable objects. CDetailCounterInfo bundles a by-size list
' and a mode list. CCopyCounterInfoList is a typed collection of CCopyCounterInfo entries. Both
' types offer Copy, which builds a new object by copying each contained part, and a typed Equals
' that compares contents rather than identity. CCopyCounterInfoList.GetByType finds an entry whose
' Type matches an enum member's name and returns its count, or -1 when nothing matches.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

#Region "CDetailCounterInfo"
    ''' <summary>
    ''' 枚数カウント情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
#Region "Properties"
        ''' <summary>
        ''' The constructor fills both fields, so a new instance starts with two empty lists rather
        ''' than Nothing. Copy and Equals rely on this because they call into both lists without
        ''' checking; assigning Nothing through a setter makes them throw NullReferenceException.
        ''' </summary>
        Private myBySizeCounterInfoList As CBySizeCounterInfoList
        Private myModeCounterInfoList As CModeCounterInfoList

        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property
        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property
#End Region


#Region "Constractor"
        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New CBySizeCounterInfoList()
            myModeCounterInfoList = New CModeCounterInfoList()
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CDetailCounterInfo
            Dim retCDetailCounterInfo As CDetailCounterInfo = New CDetailCounterInfo()
            With retCDetailCounterInfo
                ' The list's Copy builds new CBySizeCounterInfo entries, so editing entries in the
                ' result leaves this object's entries unchanged.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return retCDetailCounterInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' Precondition: objInfo must not be Nothing, since its members are read without a
            ' check and a Nothing argument throws NullReferenceException.
            With objInfo
                ' The typed list overload is called here. It checks the count and then each entry
                ' in order, and the first difference returns False before the mode list is
                ' compared.
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                    Return False
                End If
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                    Return False
                End If

            End With
            ' This is an Overloads, not an Overrides. Object.Equals and GetHashCode keep reference
            ' semantics, and only calls typed as CDetailCounterInfo reach this comparison.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CCopyCounterInfoList"
    ''' <summary>
    ''' CopyCounterInfoListクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Properties"
        ''' <summary>
        ''' 追加されているCountarInfoを取得または設定
        ''' </summary>        
        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                ' CType throws InvalidCastException if the stored element is not a
                ' CCopyCounterInfo. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                Me.List.Item(index) = Value
            End Set

        End Property

#End Region

#Region "Constractor"
        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Overridable Methods"
        ''' <summary>
        ''' 新しいオブジェクトをコレクションへ追加
        ''' </summary>
        Public Overloads Function Add(ByVal value As CCopyCounterInfo) As Integer
            ' Returns the zero-based position of the new entry. Entries keep insertion order,
            ' which Equals and GetByType depend on.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトのインデックスを検索
        ''' </summary> 
        Public Overloads Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' インデックスを指定して、コレクションへエントリを挿入
        ''' </summary> 
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したオブジェクトをコレクションから取り除く
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As CCopyCounterInfo)
            ' CollectionBase compares with Object.Equals(Object), not the typed Equals overload.
            ' It removes only the first match and throws ArgumentException when no entry matches.
            Me.List.Remove(value)
        End Sub


        ''' <summary>
        ''' 指定したオブジェクトがコレクションに含まれているかを検索
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CCopyCounterInfoList
            Dim retCCopyCounterList As CCopyCounterInfoList = New CCopyCounterInfoList()
            Dim i As Integer
            ' Entries are copied in order through each entry's own Copy, so the result has the
            ' same count and order. An empty list gives an empty copy.
            For i = 0 To Me.Count - 1
                retCCopyCounterList.Add(Me.Item(i).Copy())
            Next
            Return retCCopyCounterList
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' A Nothing argument or a different count decides the result before any entry is
            ' compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The comparison is positional, so the same entries in another order are not
                ' equal. The receiver is objInfo's entry, so a Nothing entry there throws.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region "Get"
        ''' <summary>
        ''' TypeよりCopyCounterInfoを取り出します
        ''' </summary>
        ''' <param name="_Type">Copy Type</param> 
        ''' <returns>CopyCounterInfo</returns>
        Public Overloads Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' The enum member's name is the key. For example, ETotalCopyCounterType.BwLarge
            ' becomes the text "BwLarge", which must equal an entry's Type.
            Dim strType As String = _Type.ToString()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The first matching entry wins, and later entries with the same Type are never
                ' read.
                If Me.Item(i).Type.Equals(strType) Then
                    ' If Count holds text, it must be a whole number or Convert.ToInt64 throws
                    ' FormatException.
                    Return System.Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 signals that no entry has this Type, including when the list is empty.
            Return -1
        End Function


#End Region


        ''' <summary>
        ''' CounterInfoの種類
        ''' </summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType matches members by name, so renaming one changes which Type text it finds.
            ''' Their numeric values play no part there.
            ''' </summary>
            BwTotal                         'BK Total
            FullColorTotal                  'Color Total
            MonoColorTotal                  'Mono color Total
            BiColorTotal                    'bi Color Total
            BwLarge                         'BK Copies Large Sheet(A3,DLT)
            FullColorLarge                  'Color Copies Large Sheet(A3,DLT)
            MonoColorLarge                  'Mono color Copies Large Sheet(A3,DLT)
            BiColorLarge                    'bi Color Copies Large Sheet(A3,DLT)
        End Enum

    End Class
#End Region

End Namespace
