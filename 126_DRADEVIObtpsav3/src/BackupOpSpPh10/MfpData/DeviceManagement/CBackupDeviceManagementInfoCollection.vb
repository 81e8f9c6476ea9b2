' Holds the backup device-management entries. They are read from one XML file, and that file's
' path is kept in deviceListFilePath. CreateTestInstance loads the file or starts empty, records
' the path, and can drop entries whose ShowOnList is False. Save later serializes the whole
' collection back to that same path. Add gives each new entry a KeyIndex one above the current
' maximum, and ItemByKeyIndex, Update and RemoveByKeyIndex find entries by that key.
' ItemByKeyIndex and Update work on copies, so a caller edits a returned copy and writes it back
' through Update.
Option Strict On
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.BackupOpSpPh10.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.FileUtility


Namespace BackupOpSpPh10.MfpData.DeviceManagement
''' <summary>
''' デバイス管理レジストリクラス配列クラス
''' </summary>
Public Class CBackupDeviceManagementInfoCollection
    Inherits CollectionBase

    ''' <summary>
    ''' デバイスリストファイルパス
    ''' </summary>
    Protected deviceListFilePath As String

    ''' <summary>
    ''' Leaves deviceListFilePath unset; CreateTestInstance assigns it after loading, and Save
    ''' writes to whatever path it holds.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " Public Property Item 定義 "

    ''' <summary>
    ''' インデックスによる検索
    ''' </summary>
    ''' <param name="index">インデックス</param>
    Default Public Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
        Get
            Return CType(List.Item(index), CBackupDeviceManagementInfo)
        End Get
        Set(ByVal Value As CBackupDeviceManagementInfo)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' キーインデックスによる検索
    ''' </summary>
    ''' <param name="keyIndex">キーインデックス</param>
    Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
        Get

            ' Linear search for the first entry with the given KeyIndex. The result is a copy, so
            ' changes to it do not reach the list until it is passed to Update. Nothing is
            ' returned when no entry matches.
            Dim i As Integer
            For i = 0 To Count - 1
                If Item(i).KeyIndex = keyIndex Then
                    Return Item(i).Copy
                End If
            Next
            Return Nothing
        End Get
    End Property

#End Region

#Region " Public Function定義 "

#Region " Add "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value">機器情報</param>
    Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer

        '最新のインデックスを取得する
        Dim i As Integer
        Dim newKeyIndex As Integer

        ' maxKeyIndex starts at -1, so an empty list gives the first entry KeyIndex 0. Example:
        ' existing keys 0, 3, 1 give a maximum of 3, so the new entry gets 4. Keys below the
        ' maximum that were freed by removals are not reused, but removing the top key lets the
        ' next Add hand it out again.
        Dim maxKeyIndex As Integer = -1
        For i = 0 To Count - 1
            If Me.Item(i).KeyIndex > maxKeyIndex Then
                maxKeyIndex = Me.Item(i).KeyIndex
            End If
        Next

        newKeyIndex = maxKeyIndex + 1
        ' Overwrites any KeyIndex the caller set. The passed object itself is changed and stored
        ' in the list, not a copy of it.
        value.KeyIndex = newKeyIndex
        Add = List.Add(value)

    End Function
#End Region

#Region " IndexOf "
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value">機器情報</param>
    Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer

        IndexOf = List.IndexOf(value)

    End Function
#End Region

#Region " Insert "
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">機器情報</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBackupDeviceManagementInfo)

        ' Unlike Add, Insert stores value with whatever KeyIndex it already carries, so keys are
        ' neither assigned nor checked for duplicates here.
        List.Insert(index, value)

    End Sub
#End Region
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value">機器情報</param>
    Public Sub Remove(ByVal value As CBackupDeviceManagementInfo)

        ' List.Remove matches entries through Object.Equals, so the entry removed is the first one
        ' that CBackupDeviceManagementInfo's Equals(Object) reports equal to value.
        List.Remove(value)

    End Sub
#Region " Contains "
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value">機器情報</param>
    Public Function Contains(ByVal value As CBackupDeviceManagementInfo) As Boolean
        Contains = List.Contains(value)
    End Function
#End Region

#Region " Copy "
    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CBackupDeviceManagementInfoCollection

        Dim newColl As New CBackupDeviceManagementInfoCollection
        For i As Integer = 0 To Me.Count - 1
            ' Appends with Insert at the current end rather than with Add, so each copied entry
            ' keeps its original KeyIndex instead of being renumbered. The new collection does not
            ' receive deviceListFilePath.
            newColl.Insert(newColl.Count, Me.Item(i).Copy)
        Next

        Copy = newColl

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Order-sensitive, element-wise comparison: the counts must match and each pair at the same
    ''' index must be equal by the entry's Equals. This overloads Object.Equals rather than
    ''' overriding it, so comparisons made through an Object reference still use reference identity.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        Else
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End If
        End If
        Return True
    End Function
#End Region

    Public Sub New(ByVal _path As String)
        deviceListFilePath = _path
    End Sub

#Region " Update "

    Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean


        For i As Integer = 0 To Me.Count - 1
            ' Replaces the first entry whose KeyIndex matches with a copy of _target, so later
            ' edits to _target do not affect the list. Returns False and leaves the list unchanged
            ' when no key matches.
            If Me.Item(i).KeyIndex = _target.KeyIndex Then
                Me.Item(i) = _target.Copy
                Return True
            End If
        Next

        Return False
    End Function
#End Region

#Region " CreateTestInstance "
    ''' <summary>
    ''' リストファイルが既存なら交信読込、なければ新規作成
    ''' </summary>
    ''' <param name="_filePath">ファイルパス</param>
    Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection
        Dim newColl As New CBackupDeviceManagementInfoCollection


        Dim dtInitialLoad As New DateTime(0)
        Dim dtSave As DateTime = System.DateTime.Today

        ' The empty instance is handed to LoadFromFile and the result is cast back. A Nothing
        ' result is replaced by an empty collection on the next line, so the method never returns
        ' Nothing.
        newColl = CType(CXmlUtility.LoadFromFile(_filePath, newColl), CBackupDeviceManagementInfoCollection)

        If newColl Is Nothing Then newColl = New CBackupDeviceManagementInfoCollection

        ' Set after loading, so a later Save writes back to the file that was read, whichever
        ' object the load produced.
        newColl.deviceListFilePath = _filePath

        If onlyManagementTarget Then

            ' Walks backwards so that RemoveAt does not shift entries that have not been visited
            ' yet. When onlyManagementTarget is set, only entries with ShowOnList True remain.
            For i As Integer = newColl.Count - 1 To 0 Step -1

                If Not newColl.Item(i).ShowOnList Then
                    newColl.RemoveAt(i)
                End If

            Next

        End If


        Return newColl

    End Function

#End Region


#Region " Save "
    ''' <summary>
    ''' Save
    ''' </summary>
    Public Function Save() As Boolean

        ' Any exception from serialization is caught and reported only as False, so callers must
        ' check the return value to know whether the file was written.
        Try
            'Xml形式に直列化
            CXmlUtility.Save(Me.deviceListFilePath, Me)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region


#End Region

#Region " PSLibrary用 Not Implements "

#Region " Select1台目済みのリストの数をカウントする "
    ''' <summary>
    ''' SelectecCount1
    ''' </summary>
    Public Function SelectecCount1() As Integer
        SelectecCount1 = 0
        ' Counts the entries whose IsSelected1 flag is set, giving 0 for an empty list.
        ' SelectecCount2 does the same for IsSelected2.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsSelected1 Then
                SelectecCount1 = SelectecCount1 + 1
            End If
        Next
    End Function
#End Region

#Region " SelectecCount2 "
    ''' <summary>
    ''' SelectecCount2
    ''' </summary>
    Public Function SelectecCount2() As Integer
        SelectecCount2 = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsSelected2 Then
                SelectecCount2 = SelectecCount2 + 1
            End If
        Next
    End Function
#End Region

#Region " KeyIndexが一致するデータをリストから削除する "
    ''' <summary>
    ''' KeyIndexが一致するデータをリストから削除する
    ''' </summary>
    ''' <param name="value">機器レジストリクラス配列クラス</param>
    ''' <remarks>PSLibrary用</remarks>
    Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
        ' Removes only the first entry with a matching KeyIndex. Exit For is required because the
        ' loop bound was fixed at the starting Count, so continuing after RemoveAt could index
        ' past the end of the list.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).KeyIndex = value.KeyIndex Then
                RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
#End Region

#End Region

End Class


End Namespace
