' Holds one authenticated user's counters: an authentication number, a user type and five counter
' collections (total, copy, print, scan/fax and size), serialized to XML under the type name
' AuthCounter. Copy builds a new instance whose collections come from each collection's own Copy.
' Equals compares the two strings and then the five collections in a fixed order. SetDefault
' replaces every field with fresh empty values. TotalCounter, ColorCounter and BwCounter read
' named entries from the total collection only and are kept out of the XML.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証ユーザーカウンタークラスです
    ''' </summary>
    ''' <remarks>
    ''' 認証ユーザーカウンタークラス
    ''' </remarks>
    <XmlType(TypeName:="AuthCounter")> _
    Public Class CAuthCounter
#Region "パブリック"

#Region "public property"
        ''' <summary>認証番号</summary>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        ''' <summary>ユーザータイプ</summary>
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        ''' <summary>トータルカウンターリスト </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        ''' <summary>コピーカウンターリスト </summary>
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        ''' <summary>プリントカウンターリスト </summary>
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        ''' <summary>ScanFaxカウンターリスト </summary>
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        ''' <summary>サイズカウンターリスト  </summary>
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property


#End Region

#Region "private property"
        ''' <summary>
        ''' Starts empty rather than Nothing, so the String.Equals call in Equals has an instance to
        ''' run on.
        ''' </summary>
        Private myAuthNo As String = ""
        ''' <summary>
        ''' A new instance starts with the user type "User", whereas SetDefault later sets it to an
        ''' empty string.
        ''' </summary>
        Private myUserType As String = "User"
        ''' <summary>
        ''' Each collection is created together with the instance, so the properties and the three
        ''' XmlIgnore counter readers have a collection to work on without a null check.
        ''' </summary>
        Private myTotalCounterList As New CTypeCounterCollection
        Private myCopyCounterList As New CTypeCounterCollection
        Private myPrintCounterList As New CTypeCounterCollection
        Private myScanFaxCounterList As New CTypeCounterCollection
        Private myTotalSizeCounterList As New CSizeCounterCollection

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期化
            MyBase.New()
        End Sub

#End Region

#Region "public Method"
        ''' <summary>
        ''' クラス内のコピーメソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CAuthCounter
            '// コピー生成
            Dim objInfo As New CAuthCounter
            '// コピー
            With objInfo
                ' Strings are assigned directly because they are immutable. Each collection is
                ' duplicated through its own Copy, so the new instance shares no list with this
                ' one.
                .AuthNo = AuthNo
                .UserType = UserType
                .TotalCounterList = TotalCounterList.Copy
                .CopyCounterList = CopyCounterList.Copy
                .PrintCounterList = PrintCounterList.Copy
                .ScanFaxCounterList = ScanFaxCounterList.Copy
                .TotalSizeCounterList = TotalSizeCounterList.Copy

            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            '// 比較
            With objInfo
                ' Checks run in field order and stop at the first difference. Strings are compared
                ' with String.Equals, which is ordinal and case-sensitive, so "user" and "User"
                ' differ.
                If Not AuthNo.Equals(.AuthNo) Then
                    Return (False)
                End If
                If Not UserType.Equals(.UserType) Then
                    Return (False)
                End If
                ' The counter collections are compared through their own Equals overloads.
                If Not TotalCounterList.Equals(.TotalCounterList) Then
                    Return (False)
                End If
                If Not CopyCounterList.Equals(.CopyCounterList) Then
                    Return (False)
                End If
                If Not PrintCounterList.Equals(.PrintCounterList) Then
                    Return (False)
                End If
                If Not ScanFaxCounterList.Equals(.ScanFaxCounterList) Then
                    Return (False)
                End If
                If Not TotalSizeCounterList.Equals(.TotalSizeCounterList) Then
                    Return (False)
                End If
            End With
            Return True
        End Function


        ''' <summary> メンバ変数 初期化(デフォルト値) </summary>
        Public Sub SetDefault()
            '// デフォルト値
            myAuthNo = ""
            ' Fields are reassigned to new empty collections rather than cleared, so any
            ' collection a caller obtained earlier keeps its old entries.
            myUserType = ""
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub

        ''' <summary>トータルカウンター値を取得 </summary>
        <XmlIgnore()> Public ReadOnly Property TotalCounter() As String
            Get
                ' Reads the entry named "Total" from the total counter collection; the copy,
                ' print, scan/fax and size collections are not consulted.
                Return myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        ''' <summary>カラーカウンター値を取得 </summary>
        <XmlIgnore()> Public ReadOnly Property ColorCounter() As String
            Get
                ' Converts three entries of the total collection to Long, adds them and returns
                ' the sum as text. For example, FullColor "120", MonoColor "30" and BiColor "0"
                ' give "150". Each value must be text that CLng can convert, or the conversion
                ' throws.
                Return CStr( _
                    CLng(myTotalCounterList.GetCounterValue("FullColor")) + _
                    CLng(myTotalCounterList.GetCounterValue("MonoColor")) + _
                    CLng(myTotalCounterList.GetCounterValue("BiColor")) _
                )
            End Get
        End Property

        ''' <summary>Bwカウンター値を取得 </summary>
        <XmlIgnore()> Public ReadOnly Property BwCounter() As String
            Get
                ' Returns the "Bw" entry exactly as stored, with no numeric conversion.
                Return myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property

#End Region
#End Region


    End Class


End Namespace
