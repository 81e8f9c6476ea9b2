' Groups a storage description and a hard-disk list into one object that XmlSerializer can write
' and read under its own namespace. Copy builds a duplicate by asking each part for its own Copy.
' Equals compares the two parts in turn. Both fields start as fresh instances, so a newly built
' object can be copied or compared straight away.
Imports System.Xml.Serialization

Namespace AdminInfo
    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' Storage情報を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo")> _
    Public Class CStorageInf

#Region "■変数■"

        ''' <summary>
        ''' Created here so Copy and Equals can call into both parts right after construction. The
        ''' setters may replace these parts, and Copy and Equals then call into whatever was
        ''' assigned, so it needs to be an instance.
        ''' </summary>
        Private myStorage As New AdminInfo.Storage.CStorage
        Private myHardDiskList As New AdminInfo.Storage.CHardDiskList

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' ストレージ情報
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Storage() As AdminInfo.Storage.CStorage
            Get
                Return Me.myStorage
            End Get
            Set(ByVal Value As AdminInfo.Storage.CStorage)
                Me.myStorage = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' ハードディスク機器の情報リスト
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property HardDiskList() As AdminInfo.Storage.CHardDiskList
            Get
                Return Me.myHardDiskList
            End Get
            Set(ByVal Value As AdminInfo.Storage.CHardDiskList)
                Me.myHardDiskList = Value
            End Set
        End Property
#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CStorageInf
            ' The new object starts with its own empty parts, which the With block then overwrites
            ' with the copies.
            Dim objInfo As New CStorageInf

            With objInfo
                ' Each part is duplicated through its own Copy, so later edits to the copy's
                ' storage or disk list do not reach this instance.
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With

            Return objInfo
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

            ' Storage is checked first and the first difference returns False at once. The
            ' argument's members are read directly, so the argument must be an instance.
            With objInfo
                If Me.Storage.Equals(.Storage) = False Then Return False
                If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
