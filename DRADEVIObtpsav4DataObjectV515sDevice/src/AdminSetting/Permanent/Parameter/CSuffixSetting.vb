' Describes one suffix entry, serialised under the type name "SuffixInfo". It holds an index and
' the suffix text as strings, plus an EEditFlag edit state. Copy duplicates all three members, but
' Equals compares only the index and the suffix. IsEdited and IsError classify the edit flag, and
' ClearData empties only the suffix text.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfo")> _
    Public Class CSuffixSetting

        Private myIndex As String = ""
        Private mySuffix As String = ""
        ''' <summary>
        ''' New entries start as NotRegistered, which neither IsEdited nor IsError counts.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Function Copy() As CSuffixSetting
            Dim Ret As New CSuffixSetting
            With Ret
                .Index = Index
                .Suffix = Suffix
                .EditFlag = EditFlag
            End With
            Return Ret
        End Function
        ''' <summary>
        ''' EditFlag is left out, so an entry whose flag changed but whose text did not still
        ''' compares equal. The comparison is ordinal, so index "1" differs from "01", and a Nothing
        ''' objInfo throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Suffix.Equals(.Suffix) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Deleted counts as an edit, so a removed suffix still makes the collection's IsEdited
        ''' return True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Index and EditFlag are kept, so the entry stays in its slot with empty text.
        ''' </summary>
        Public Sub ClearData()
            Suffix = ""
        End Sub

    End Class

End Namespace
