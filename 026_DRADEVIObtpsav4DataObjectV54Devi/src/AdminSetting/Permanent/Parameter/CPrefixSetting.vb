' Holds one prefix entry, serialized as PrefixInfo, pairing an index string with a prefix text and
' an edit flag that tracks its editing state. The constructor starts each entry empty and
' NotRegistered. Copy duplicates all three fields, while Equals compares only index and prefix, so
' two entries that differ only in flag count as equal. IsEdited and IsError classify the flag, and
' ClearData blanks the prefix.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(TypeName:="PrefixInfo")> _
    Public Class CPrefixSetting

#Region "Variable"

        Private myIndex As String
        Private myPrefix As String
        Private myEditFlag As CEnumDefine.EEditFlag

#End Region

#Region "Property"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Prefix() As String

            Get
                Return Me.myPrefix
            End Get
            Set(ByVal value As String)
                Me.myPrefix = value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag

            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

#End Region

#Region "Initialize"

        ''' <rCjuss>
        ''' Class Initialize
        ''' </rCjuss>
        ''' <remarks></remarks>
        Public Sub New()

            Me.myIndex = ""
            Me.myPrefix = ""
            ' A new entry starts NotRegistered, so IsEdited and IsError both report False until a
            ' caller sets another flag.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End Sub

#End Region

#Region "Method"

        Public Function Copy() As CPrefixSetting
            Dim obNew As New CPrefixSetting
            With obNew
                .Index = Me.Index
                .Prefix = Me.Prefix
                .EditFlag = Me.EditFlag
            End With
            Return obNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its Index is read in the With block; String.Equals is
        ''' ordinal and case-sensitive, so "a" and "A" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Prefix.Equals(.Prefix) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Modified, Appended and Deleted count as edits. The error states and NotRegistered
        ''' do not.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' A flag that no case lists, such as Registered, falls out of the Select and the
            ' function returns False, the Boolean default.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate, CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Appended
                    Return False
            End Select
        End Function

        Public Sub ClearData()
            ' Index and EditFlag stay as they are, so the entry keeps its slot and its edit state.
            Me.Prefix = ""
        End Sub

#End Region

    End Class

End Namespace
