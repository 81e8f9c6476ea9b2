' Holds a client IP filter setting for XML serialization: a typed CollectionBase list of
' CAddressRange items, and a settings object that pairs an On/Off filter string with such a list.
' Copy on the settings object builds a new settings object and clones the list through the list's
' Copy, which calls each item's own Copy, so the clone shares no list with its source. Equals on
' the settings object compares the filter strings and looks at the lists only when this instance's
' filter reads exactly "On". IsIPFilterAllow is an XmlIgnore Boolean view over the same string
' field, so only the string form reaches the XML.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' ArrayList CIPAddressRange List
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IPAddressRangeList")> Public Class CIPAddressRangeList
        Inherits System.Collections.CollectionBase

#Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Implements"
        '---------------------------------------------------------------------
        '   MustinheritProperty
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Get/Set Indexer
        ''' </summary>
        ''' <param name="index">Index</param>
        ''' <returns>CIPAddressRange</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                ' The base list is untyped, so the getter casts each stored object back. An index
                ' outside 0 to Count-1 throws ArgumentOutOfRangeException from CollectionBase
                ' instead of returning Nothing.
                Return CType(MyBase.List(index), CAddressRange)
            End Get
            Set(ByVal Value As CAddressRange)
                MyBase.List(index) = Value
            End Set
        End Property

        '---------------------------------------------------------------------
        '   MustinheritMethods
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value">CIPAddressRange</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal Value As CAddressRange) As Integer
            ' Returns the zero-based position of the appended item, which is the Count before the
            ' add. For example, adding to a list of 2 returns 2.
            Return (MyBase.List.Add(Value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">CIPAddressRange</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal Value As CAddressRange) As Integer
            ' Matching goes through the base list, which compares with Object.Equals, so the
            ' result depends on what CAddressRange provides for that method.
            Return (MyBase.List.IndexOf(Value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">CIPAddressRange</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CAddressRange)
            MyBase.List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">CIPAddressRange</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal Value As CAddressRange)
            MyBase.List.Remove(Value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value">CIPAddressRange</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal Value As CAddressRange) As Boolean
            Return (MyBase.List.Contains(Value))
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIPAddressRangeList

            ' Builds the clone by appending each element's Copy in index order, so positions match
            ' the source. An empty list yields an empty clone.
            Dim iColne As New CIPAddressRangeList()

            For ii = 0 To Me.Count - 1
                iColne.Add(Me.Item(ii).Copy)
            Next

            Return iColne

        End Function

        ''' <summary>
        ''' 等価評価
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIPAddressRangeList) As Boolean

            ' A Nothing argument counts as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing sizes end the check early. Equal sizes let the loop below index both lists
            ' without running past either one.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii = 0 To Me.Count - 1
                ' The comparison is positional, so the same ranges in a different order are
                ' unequal. For example, [A, B] against [B, A] fails at index 0 unless A equals B.
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

#End Region


    End Class

    ''' <summary>
    ''' NRS_SM241.13 E_クライアントIP設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IPAddressRangeSettings")> Public Class CIPAddressRangeSettings

#Region "Constructor"

        Public Sub New()
            MyBase.New()

            ' Starts with the filter Off and an empty, non-Nothing list. Copy and Equals depend on
            ' this because they dereference the list without a null check.
            myIPFilterAllow = COMMON_OFF
            myIPAddressRangeList = New CIPAddressRangeList

        End Sub

#End Region

#Region " MemberVariables "

        ''' <summary>
        ''' These exact strings are what the filter field stores and what IsIPFilterAllow tests and
        ''' writes.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' IPフィルター設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myIPFilterAllow As String

        ''' <summary>
        ''' IPA範囲
        ''' </summary>
        ''' <remarks></remarks>
        Private myIPAddressRangeList As CIPAddressRangeList

#End Region

#Region "Property"

        ''' <summary>
        ''' IPフィルター設定
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IPFilterAllow() As String
            Get
                Return myIPFilterAllow
            End Get
            Set(ByVal value As String)
                myIPFilterAllow = value
            End Set
        End Property

        ''' <summary>
        ''' IPA範囲
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return myIPAddressRangeList
            End Get
            Set(ByVal value As CIPAddressRangeList)
                myIPAddressRangeList = value
            End Set
        End Property


#End Region

#Region "Method"

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIPAddressRangeSettings

            Dim iColne As New CIPAddressRangeSettings()

            With iColne
                .IPFilterAllow = Me.IPFilterAllow
                ' The list is cloned, not shared. If IPAddressRangeList was set to Nothing, this
                ' call throws NullReferenceException.
                .IPAddressRangeList = Me.IPAddressRangeList.Copy
            End With

            Return iColne

        End Function

        '2015.12.14 GUI WI-SC0305-77 IC認証一覧情報にて内部査定指摘事項#60362対応
        ''' <summary>
        ''' プロパティ比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIPAddressRangeSettings) As Boolean
            ' A Nothing argument, or a Nothing IPFilterAllow on this instance, throws
            ' NullReferenceException. The filter strings are compared ordinally, and the range
            ' lists matter only when this instance's filter is On. Two Off settings with different
            ' lists compare equal, while two On settings also need their lists equal slot by slot.
            With objInfo
                'IPAドレス指定 設定
                If Me.IPFilterAllow.Equals(.IPFilterAllow) = False Then Return False
                'IPAドレス指定 設定の場合 
                If Me.IsIPFilterAllow Then
                    'IPA範囲 リスト
                    If Me.IPAddressRangeList.Equals(.IPAddressRangeList) = False Then Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' IPA範囲 設定：有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsIPFilterAllow() As Boolean
            Get
                ' Nothing or empty reads as disabled, as does any text other than exactly "On".
                ' For example, "on" or "ON" returns False.
                If String.IsNullOrEmpty(myIPFilterAllow) Then
                    Return False
                End If

                If myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so a value set through it
                ' round-trips through the getter.
                If value Then
                    myIPFilterAllow = COMMON_ON
                Else
                    myIPFilterAllow = COMMON_OFF
                End If
            End Set
        End Property

#End Region


    End Class


End Namespace
