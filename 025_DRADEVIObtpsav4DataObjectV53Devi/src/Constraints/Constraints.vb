' Builds the constraint data tree. CConstraintsInf pairs one CTriggerInf with a Type string and a
' CTargetList, and CConstraintsList holds those entries in order. CConstraintsData and
' CConstraintsDataInf each wrap a trigger key, a CXmlVersion and a CConstraintsList. Every class
' is marked for XmlSerializer under the same namespace, and every field starts with a new instance
' or a string, so a newly made object can be copied and compared without setup. Copy walks the
' tree from the top, with each level calling Copy on the level below, and Equals walks it the same
' way down to CTargetInf.Equals. CConstraintsData and CConstraintsDataInf have the same members
' and code, so a change to one does not appear in the other.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace Constraints

    ''' <summary>
    ''' 設定制約条件情報
    ''' </summary>
    <XmlType(nameSpace:="DataObjectV53.Device.Constraints")> _
    Public Class CConstraintsInf
        ''' <summary>
        ''' トリガ情報
        ''' </summary>
        Private myTriggerInf As CTriggerInf = New CTriggerInf()
        ''' <summary>
        ''' トリガ情報
        ''' </summary>
        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                ' Any CTriggerInf, or Nothing, can be stored. Copy and Equals call into
                ' TriggerInf, so it must hold an instance when they run.
                myTriggerInf = Value
            End Set
        End Property
        ''' <summary>
        ''' メッセージ・上書き指定
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' メッセージ・上書き指定
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' Type is a free string. The TYPE_ constants below give the names offered for it,
                ' and nothing in this class checks it against them.
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' 上書き対象一覧
        ''' </summary>
        Private myTargetList As CTargetList = New CTargetList()
        ''' <summary>
        ''' 上書き対象一覧
        ''' </summary>
        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                ' Assigning replaces the list object itself, so items added afterwards through a
                ' reference to the old list do not appear in this one.
                myTargetList = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer does not write Const members; only the value held in the Type property is
        ''' serialized.
        ''' </summary>
        Public Const TYPE_ActMessage As String = "ActMessage"
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"
        Public Const TYPE_NoAction As String = "NoAction"
        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CConstraintsInf
            ' Copy reads the private fields directly rather than the properties. The result is the
            ' same, because the properties only read and write those fields.
            Dim objCopyInstance As CConstraintsInf = New CConstraintsInf()
            With objCopyInstance
                ' The trigger and target list are copied through their own Copy methods, so the
                ' new entry gets new CTriggerInf and CTargetList objects. The Type string is
                ' shared, since strings cannot be changed in place.
                .TriggerInf = myTriggerInf.Copy()
                .Type = myType
                .TargetList = myTargetList.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            ' objInfo is read without a check, so a Nothing argument throws a
            ' NullReferenceException at the first comparison.
            Dim objOtherInstance As CConstraintsInf = objInfo
            ' Checks the trigger, then Type, then the target list, stopping at the first
            ' difference. The list step compares CTargetInf items position by position.
            If Me.TriggerInf.Equals(objOtherInstance.TriggerInf) = False Then Return False
            If Me.Type.Equals(objOtherInstance.Type) = False Then Return False
            If Me.TargetList.Equals(objOtherInstance.TargetList) = False Then Return False
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 設定制約条件一覧
    ''' </summary>
    <XmlType(nameSpace:="DataObjectV53.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インデックス設定・取得を行う
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>設定するオブジェクト</value>
        ''' <returns>取得するオブジェクト</returns>
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                ' DirectCast requires the stored item to be a CConstraintsInf or a derived type.
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return DirectCast(Me.List.Item(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                Me.List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' 情報を追加する
        ''' </summary>
        ''' <param name="value">追加する情報オブジェクト</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The returned index is the
            ' new item's position, for example 2 when two items were already in the list.
            Dim index As Integer = Me.List.Add(value)
            Return index
        End Function
        ''' <summary>
        ''' 情報を探す
        ''' </summary>
        ''' <param name="value">探す情報オブジェクト</param>
        ''' <returns>情報の位置</returns>
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            ' Matches by the collection's object equality, not by this class's typed Equals, so an
            ' entry with equal content but a different instance gives -1.
            Dim index As Integer = Me.List.IndexOf(value)
            Return index
        End Function
        ''' <summary>
        ''' 情報を挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する情報オブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            ' An index from 0 to Count is accepted, and entries from that position onward move up
            ' by one.
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 情報を削除する
        ''' </summary>
        ''' <param name="value">削除情報オブジェクト</param>
        Public Sub Remove(ByVal value As CConstraintsInf)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 情報を含んでいるかチェックする
        ''' </summary>
        ''' <param name="value">情報オブジェクト</param>
        ''' <returns>True:含む,False:含まない</returns>
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return Me.List.Contains(value)
        End Function
        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CConstraintsList
            Dim objCopyInstance As CConstraintsList = New CConstraintsList()
            ' Copies each entry in order into a new list; an empty list gives an empty copy.
            For i As Integer = 0 To Me.Count - 1
                objCopyInstance.Add(Me.Item(i).Copy())
            Next
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のクラス</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are unequal without any items being examined, for example
            ' 2 entries against 3.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                ' Entries are compared at matching indexes, so the same entries in a different
                ' order give False.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 設定情報のデフォルト値
    ''' </summary>
    <XmlType(nameSpace:="DataObjectV53.Device.Constraints")> _
    Public Class CConstraintsData
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Private myTriggerKey As String = "CCommonVersion"
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                ' A new CConstraintsData starts with TriggerKey "CCommonVersion". The setter
                ' replaces it with any string, and Equals needs the key to be non-Nothing.
                myTriggerKey = Value
            End Set
        End Property
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myXmlVersion As CXmlVersion = New CXmlVersion()
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                ' The CXmlVersion is stored by reference. Copy and Equals call into it, so it must
                ' hold an instance when they run.
                myXmlVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Private myConstraintsList As CConstraintsList = New CConstraintsList
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                ' As with the other setters, Nothing can be stored, but Copy and Equals then throw
                ' when they reach the list.
                myConstraintsList = Value
            End Set
        End Property
        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CConstraintsData
            ' The copy starts from a new instance, so its TriggerKey first holds the default and
            ' is then overwritten with this object's key.
            Dim objCopyInstance As CConstraintsData = New CConstraintsData()
            With objCopyInstance
                .TriggerKey = myTriggerKey
                ' The version goes through CXmlVersion.Copy, and the list goes through
                ' CConstraintsList.Copy, which builds a new list of copied entries.
                .XmlVersion = myXmlVersion.Copy()
                .ConstraintsList = myConstraintsList.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CConstraintsData) As Boolean
            ' objInfo is read without a check, so passing Nothing throws a NullReferenceException.
            Dim objOtherInstance As CConstraintsData = objInfo
            ' Compares key, version and list in that order and stops at the first difference; the
            ' key comparison is ordinal and case-sensitive.
            If Me.TriggerKey.Equals(objOtherInstance.TriggerKey) = False Then Return False
            ' The result at this step depends on CXmlVersion's Equals.
            If Me.XmlVersion.Equals(objOtherInstance.XmlVersion) = False Then Return False
            ' This step descends through each entry to its trigger, type and targets.
            If Me.ConstraintsList.Equals(objOtherInstance.ConstraintsList) = False Then Return False
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 設定情報のデフォルト値
    ''' </summary>
    <XmlType(nameSpace:="DataObjectV53.Device.Constraints")> _
    Public Class CConstraintsDataInf
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Private myTriggerKey As String = "CCommonVersion"
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                ' Same default and rules as CConstraintsData.TriggerKey: it starts as
                ' "CCommonVersion" and must stay non-Nothing for Equals.
                myTriggerKey = Value
            End Set
        End Property
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myXmlVersion As CXmlVersion = New CXmlVersion()
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                ' Stored by reference with no check; Copy and Equals call into it.
                myXmlVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Private myConstraintsList As CConstraintsList = New CConstraintsList
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property
        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CConstraintsDataInf
            ' Built the same way as CConstraintsData.Copy: the key is assigned, while the version
            ' and list come from their Copy methods.
            Dim objCopyInstance As CConstraintsDataInf = New CConstraintsDataInf()
            With objCopyInstance
                .TriggerKey = myTriggerKey
                .XmlVersion = myXmlVersion.Copy()
                .ConstraintsList = myConstraintsList.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            ' Follows the same order and rule as CConstraintsData.Equals: key, version, then list,
            ' with objInfo required to be non-Nothing.
            Dim objOtherInstance As CConstraintsDataInf = objInfo
            If Me.TriggerKey.Equals(objOtherInstance.TriggerKey) = False Then Return False
            If Me.XmlVersion.Equals(objOtherInstance.XmlVersion) = False Then Return False
            If Me.ConstraintsList.Equals(objOtherInstance.ConstraintsList) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
