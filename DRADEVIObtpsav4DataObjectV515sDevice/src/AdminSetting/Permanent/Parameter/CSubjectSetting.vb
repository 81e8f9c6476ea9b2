' Describes one subject entry, serialised under the type name "SubjectInfo". It holds a subject
' number, an entry flag kept as Boolean text, a title and an EEditFlag edit state. The edit state
' drives the status queries IsEntryByFlag, IsEdited and IsError, and IsExist combines the first
' and last. Equals reads the entry flag through IsEntry and ignores EditFlag. SetDefault resets
' the content, optionally including the number and flag, while ClearData empties only the title.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' XmlSerializer writes this class under the name "SubjectInfo" instead of its class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SubjectInfo")> _
    Public Class CSubjectSetting

        Private mySubjectNo As String = ""
        ''' <summary>
        ''' CStr(False) stores "False", the same form IsEntry writes, so CBool can parse the
        ''' default.
        ''' </summary>
        Private myEntry As String = CStr(False)
        Private mySubjectTitle As String = ""
        ''' <summary>
        ''' A new subject starts as NotRegistered, which none of IsEntryByFlag, IsEdited or IsError
        ''' count.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property SubjectTitle() As String
            Get
                Return mySubjectTitle
            End Get
            Set(ByVal Value As String)
                mySubjectTitle = Value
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

        Public Function Copy() As CSubjectSetting
            Dim Ret As New CSubjectSetting
            With Ret
                ' The edit flag is copied along with the data, even though Equals ignores it.
                .SubjectNo = SubjectNo
                .Entry = Entry
                .SubjectTitle = SubjectTitle
                .EditFlag = EditFlag
            End With
            Return Ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            With objInfo
                If Not SubjectNo.Equals(.SubjectNo) Then
                Return False
                End If
                ' Entry is compared through IsEntry, so "true" and "True" match, while text that
                ' CBool cannot parse throws InvalidCastException. EditFlag is never compared.
                If Not IsEntry.Equals(.IsEntry) Then
                Return False
                End If
                If Not SubjectTitle.Equals(.SubjectTitle) Then
                Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' When _DoInit is False, the subject number and edit flag survive, so the slot keeps its
        ''' identity and state while its entry flag and title are reset.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                mySubjectNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myEntry = CStr(False)
            mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' Both numbers compare as integers, so SubjectNo "007" matches strDefaultNo "7".
        ''' Non-numeric text on either side gives False, but numeric text beyond the Integer range
        ''' makes CInt throw OverflowException.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If Not IsNumeric(mySubjectNo) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' A subject counts as entered only when its flag is Modified, Appended or Registered and
        ''' IsEntry is True. A Deleted subject whose Entry is "True" still returns False.
        ''' </summary>
        Public Function IsEntryByFlag() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    If IsEntry Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Deleted counts as an edit here, though IsEntryByFlag does not treat it as an entry.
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
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or evaluates both calls. A subject exists if it is entered by flag or if it is flagged
        ''' OnError or OnErrorDuplicate.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntryByFlag() Or IsError()
        End Function
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Throws InvalidCastException if Entry holds text that is neither a Boolean word
                ' nor a number.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is converted implicitly to "True" or "False" when it is stored in
                ' the string field.
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the title is cleared; unlike SetDefault, the entry flag is kept.
        ''' </summary>
        Public Sub ClearData()
            SubjectTitle = ""
        End Sub

    End Class

End Namespace
