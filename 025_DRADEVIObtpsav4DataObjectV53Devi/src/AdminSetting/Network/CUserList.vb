' A typed list of SNMP user entries, built on CollectionBase, whose members take and return
' CSnmpUser while the storage stays the inner List. Copy builds a deep copy one element at a time,
' and Equals compares the elements in index order. The access-type lookups scan from index 0 and
' stop at the first entry whose AccessType matches, and IsSetPassword uses that lookup for
' "ReadWrite" and then "ReadOnly". Which entry is found therefore depends on the order in which
' users were added or inserted.
Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ' *********************************************************************************
    '	ネットワーク管理にユーザを登録するためのクラス 
    '
    '	機能：ネットワーク管理にユーザを登録するためのクラス
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase
        '==================================================
        '*プロパティ定義
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' The inner List stores Object, so the item is cast back to CSnmpUser. An index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException from CollectionBase.
                Return CType(List.Item(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property
        '==================================================
        '*メソッド定義

        'Network Admin Common
        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the position the new user was given, which is the old Count. Adding to an
            ' empty list returns 0.
            Add = List.Add(value)
        End Function

        'Network Admin Common
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        'Network Admin Common
        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        'Network Admin Common
        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        'Network Admin Common
        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

        'Network Admin Common
        Public Function Copy() As CUserList
            ' Each element's own Copy is added, so the new list holds no CSnmpUser objects shared
            ' with this one. An empty list gives an empty copy.
            Dim wkUserList As New CUserList
            Dim wkInt As Integer

            ' 保持している個数分繰り返す。
            For wkInt = 0 To Count - 1
                ' 保持しているメンバのコピーを追加する。
                wkUserList.Add(Item(wkInt).Copy)
            Next

            Return wkUserList

        End Function

        'Network Admin Common
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim wkInt As Integer

            ' A Nothing argument is treated as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Different lengths can never match, so the element loop is skipped in that case.
            If objInfo.Count <> Count Then
                Return False
            End If

            For wkInt = 0 To Count - 1
                ' The comparison is positional. A list holding ReadWrite then ReadOnly users is
                ' unequal to one holding the same two users as ReadOnly then ReadWrite.
                If objInfo.Item(wkInt).Equals(Item(wkInt)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

        '==================================================
        'Function Name : GetItemByAccessType
        '機能 : アクセスタイプごとのオブジェクトを取得する
        '
        'Parameter : _AccessType
        'Return :　要求されたアクセスタイプのオブジェクト
        '
        '機能説明 : 要求されたアクセスタイプのオブジェクトを取得する
        '
        '備考：access typeはreadonlyとreadwriteと仮定し、ReadWriteが先頭に来るものだと仮定する
        '==================================================
        '##### from v2_0 #####
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            Dim wkInt As Integer

            ' The first match wins. With two "ReadWrite" entries at indexes 0 and 2, the one at
            ' index 0 is returned.
            For wkInt = 0 To Count - 1
                If Item(wkInt).AccessType = _AccessType Then
                    Return Item(wkInt)
                End If
            Next

            ' Nothing is returned when no entry has the requested access type, including when the
            ' list is empty.
            Return Nothing

        End Function

        '######################
        'Function Name : GetIndexByAccessTypeIndex
        '機能 : アクセスタイプごとのインデックスを取得する.
        '
        'Parameter : _AccessType
        'Return : 要求されたアクセスタイプのインデックス
        '
        '機能説明 : 要求されたアクセスタイプのインデックスを取得する
        '
        '備考：access typeはreadonlyとreadwriteと仮定し、ReadWriteが先頭に来るものだと仮定する
        '##### changed from v2_0 #####
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            Dim wkInt As Integer

            ' Uses the same front-to-back scan as GetItemByAccessType, so the index returned here
            ' points to the same entry that method would return.
            For wkInt = 0 To Count - 1
                If Item(wkInt).AccessType = _AccessType Then
                    Return wkInt
                End If
            Next

            ' Returns -1 when no user matches.
            Return -1
        End Function
        '##############################
        'Function Name : IsSetPassword
        '機能 : パスワードが設定されているかどうか.
        '
        'Parameter : なし
        'Return : True OK
        '　　　　　False ダメ
        '
        '機能説明 : 認証パスワードが設定されている場合OK
        '
        '備考：２つ設定されていればそのうちの１つ
        '##### changed from v2_0 #####
        Public Function IsSetPassword() As Boolean

            ' ReadWriteとReadOnlyを取得する.
            '##### ReadWrite #####
            With GetItemByAccessType("ReadWrite")
                ' This expects both a "ReadWrite" and a "ReadOnly" user to be present, because
                ' each With block uses the lookup result directly. Or evaluates both password
                ' flags before testing the result.
                If .IsEnableAuthPassword Or .IsEnablePrivacyPassword Then
                    Return True
                End If
            End With
            '##### ReadOnly #####
            With GetItemByAccessType("ReadOnly")
                If .IsEnableAuthPassword Or .IsEnablePrivacyPassword Then
                    Return True
                End If
            End With

            ' Reached only when neither user has an authentication or privacy password enabled.
            Return False

        End Function
    End Class
End Namespace
