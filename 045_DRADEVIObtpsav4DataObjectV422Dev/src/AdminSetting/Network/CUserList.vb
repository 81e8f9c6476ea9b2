' Provides a typed collection of CSnmpUser entries on top of CollectionBase, whose inner list
' holds the items. The typed indexer, Add, Insert, Remove, IndexOf and Contains cast values to and
' from CSnmpUser. Copy rebuilds the list element by element, and Equals compares the count and
' then each position in order. The lookup helpers return the first user with a given access type.
' IsSetPassword uses them to ask whether the ReadWrite or ReadOnly user has an auth or privacy
' password enabled.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Serialized under the XML type name UserList.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="UserList")> _
 Public Class CUserList
        Inherits System.Collections.CollectionBase


#Region "<プロパティ：Snmp情報>"
        ''' <summary>
        ''' The index must be between 0 and Count-1, otherwise the inner list throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' The CType cast throws InvalidCastException if the stored item is not a
                ' CSnmpUser.
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property

        '*********************************************************************************
        'Method  :Add
        'Function:値追加
        'Argument:別途記述
        'Return  :生成位置
        'Comment :All Method
        '*********************************************************************************
        Public Function Add(ByVal value As CSnmpUser) As Integer

            ' Returns the new element's index. Nothing is refused by CollectionBase's default
            ' validation with ArgumentNullException.
            Return (List.Add(value))
        End Function
        '*********************************************************************************
        'Method  :IndexOf
        'Function:位置検索
        'Argument:別途記述
        'Return  :位置
        'Comment :All Method
        '*********************************************************************************
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer

            ' Returns -1 when the value is not found.
            Return (List.IndexOf(value))
        End Function
        '*********************************************************************************
        'Method  :Insert
        'Function:値挿入
        'Argument:別途記述
        'Return  :なし
        'Comment :All Method
        '*********************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)

            ' The index may range from 0 to Count, and an index equal to Count appends the value.
            List.Insert(index, value)
        End Sub
        '*********************************************************************************
        'Method  :Remove
        'Function:値削除
        'Argument:別途記述
        'Return  :なし
        'Comment :インスタンスから1件削除
        '*********************************************************************************
        Public Sub Remove(ByVal value As CSnmpUser)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        '*********************************************************************************
        'Method  :Contains
        'Function:存在確認
        'Argument:別途記述
        'Return  :なし
        'Comment : Method
        '*********************************************************************************
        Public Function Contains(ByVal value As CSnmpUser) As Boolean

            Return (List.Contains(value))
        End Function

        '*********************************************************************************
        'Method  :Copy
        'Function:情報複写
        'Argument:なし
        'Return  :CUserList
        'Comment :インスタンス情報のコピーを行う
        '*********************************************************************************
        Public Function Copy() As CUserList
            Dim myValue As CUserList = New CUserList

            ' Elements are copied in order through CSnmpUser.Copy, so each position in the result
            ' matches the source.
            For lsi As Integer = 0 To Me.Count - 1 Step 1
                myValue.Add(Me.Item(lsi).Copy)
            Next
            Return myValue
        End Function
        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CUserList：判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う オブジェクトの場合,オブジェクトの比較メソッドを使用
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            ' A null argument is treated as unequal rather than raising an exception.
            If objInfo Is Nothing Then Return False
            ' For example, a list of 3 users compared with one of 2 returns False here without
            ' comparing any element.
            If objInfo.Count <> Count Then Return False
            For lsi As Integer = 0 To Count - 1 Step 1
                ' The comparison is order-sensitive, so the same users in a different order return
                ' False. The argument's element has its Equals called with this list's element.
                If objInfo.Item(lsi).Equals(Me.Item(lsi)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>アクセス種別に一致するユーザーを取得</summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            For lsi As Integer = 0 To Count - 1 Step 1
                ' Uses VB string equality, and the first match wins, so a later entry with the
                ' same access type is never returned.
                If Item(lsi).AccessType = _AccessType Then
                    Return Item(lsi)
                End If
            Next
            ' Returns Nothing when no user has the given access type.
            Return Nothing
        End Function

        ''' <summary>アクセス種別に一致するユーザーの位置を取得</summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For lsi As Integer = 0 To Count - 1 Step 1
                If Item(lsi).AccessType = _AccessType Then
                    Return lsi
                End If
            Next
            ' Returns -1 when no user matches, mirroring IndexOf.
            Return -1
        End Function

        ''' <summary>全ユーザーのパスワード設定可否</summary>
        Public Function IsSetPassword() As Boolean
            '' Read_Write
            Dim mySnmpUser As CSnmpUser = GetItemByAccessType("ReadWrite")
            ' A ReadWrite entry must exist: otherwise GetItemByAccessType returns Nothing and this
            ' line throws NullReferenceException. Or does not short-circuit, so both flags are
            ' read.
            If mySnmpUser.IsEnableAuthPassword Or mySnmpUser.IsEnablePrivacyPassword Then
                Return True
            End If
            '' ReadOnly
            mySnmpUser = GetItemByAccessType("ReadOnly")
            ' The ReadOnly entry is checked only when the ReadWrite user has neither password
            ' enabled, and it must exist for the same reason.
            If mySnmpUser.IsEnableAuthPassword Or mySnmpUser.IsEnablePrivacyPassword Then
                Return True
            End If

            ' Reached only when neither user has an auth or privacy password enabled.
            Return False
        End Function


#End Region

    End Class

End Namespace
