' Holds one supported-version entry, made of an implementation version and a protocol version,
' plus a typed list of such entries for XML serialization. Both classes offer Copy, which builds a
' fresh object and copies each child through the child's own Copy. Both also offer an Equals
' overload that compares member by member. The list's Copy and Equals walk items by index and call
' the entry's methods, so the list keeps and compares order.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Version
    ''' <summary>
    ''' XmlType places the serialized type in this XML namespace rather than the default one.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Version")> _
        Public Class COpenAPISupportVersion

        ''' <summary>
        ''' Both children start as new instances, so Copy and Equals work on a freshly built object;
        ''' setting either property to Nothing makes those calls throw.
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion()
        Private myProtocolVersion As New CCommonVersion()

        '+----------------------------------------------------------------------+
        '| Public Member                                                        |
        '+----------------------------------------------------------------------+
        Public Property [ImplementVersion]() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property

        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myProtocolVersion = value
            End Set
        End Property

        '+----------------------------------------------------------------------+
        '| Process                                                              |
        '+----------------------------------------------------------------------+
        Public Function Copy() As COpenAPISupportVersion
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    クラス内のデータをディープコピーする
            '    引数   :    [IN]    なし
            '                [OUT]   COpenAPISupportVersion クラス(ディープコピー)
            '                [IN,OUT]なし
            '    戻り値 :
            '    機能説明:
            '----------------------------------------------------------------------------------

            '関数の初期化
            Copy = New COpenAPISupportVersion

            With Copy
                .ImplementVersion = Me.ImplementVersion.Copy()
                .ProtocolVersion = Me.ProtocolVersion.Copy()
            End With

        End Function

        ''' <summary>
        ''' Declared with Overloads, not Overrides, so Object.Equals keeps reference semantics.
        ''' Passing Nothing throws, because the With block reads its members.
        ''' </summary>
        Public Overloads Function Equals( _
        ByVal objInfo As COpenAPISupportVersion _
        ) As Boolean

            With objInfo
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If

                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The typed accessors go through CollectionBase.List; the DirectCast in the getter throws
        ''' InvalidCastException if some other type was stored through the untyped IList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return DirectCast(MyBase.List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference, because the underlying list calls
        ''' Object.Equals and never this value-based overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return MyBase.List.Contains(value)
        End Function


        '+----------------------------------------------------------------------+
        '| Process                                                              |
        '+----------------------------------------------------------------------+
        Public Function Copy() As COpenAPISupportVersionList
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    クラス内のデータをディープコピーする
            '    引数   :    [IN]    なし
            '                [OUT]   COpenAPISupportVersionList クラス(ディープコピー)
            '                [IN,OUT]なし
            '    戻り値 :
            '    機能説明:
            '----------------------------------------------------------------------------------

            '関数の初期化
            Copy = New COpenAPISupportVersionList

            Dim nCnt As Integer

            With Copy
                ' Items are copied in index order, so the copy keeps the same count and order; an
                ' empty list yields an empty copy.
                For nCnt = 0 To Count - 1
                    .Add(Me.Item(nCnt).Copy())
                Next
            End With

        End Function

        Public Overloads Function Equals( _
        ByVal objInfo As COpenAPISupportVersionList _
        ) As Boolean

            Dim nCnt As Integer

            If objInfo Is Nothing Then Return False

            With objInfo

                ' Differing counts return False at once. After that, items are paired by position,
                ' so lists holding the same entries in a different order are unequal.
                If .Count <> Count Then Return False

                For nCnt = 0 To (Count - 1)
                    If .Item(nCnt).Equals(Item(nCnt)) = False Then Return False
                Next
            End With

            Return True

        End Function
    End Class

End Namespace
