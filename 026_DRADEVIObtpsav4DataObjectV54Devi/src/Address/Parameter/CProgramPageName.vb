' Holds one program page entry: an index, a name, an entered flag kept as text, and an edit state
' from CEnumDefine.EEditFlag. The edit state drives the query methods, which classify the entry as
' set, edited or in error, and IsExist combines two of those answers. Equals looks only at index,
' name and the entered flag, so two objects in different edit states can still compare equal. The
' entered flag is serialized through Entry, while IsEntry is excluded from XML and converts the
' same field to and from Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Address.Parameter")> Public Class CProgramPageName
        Private myIndex As String   '  No
        Private myName As String
        Private myEditFlag As CEnumDefine.EEditFlag
        Private myEntry As String

        '********************Parameter Start******************************
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            Me.myIndex = ""
            Me.myName = ""
            ' Assigning a Boolean stores its text, so Entry starts as "False" and IsEntry reads
            ' back False.
            Me.myEntry = CBool(False)
            ' New objects start as NotRegistered, which makes IsEntryByFlag, IsEdited and IsError
            ' all return False until the flag changes.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        Public Function Copy() As CProgramPageName
            Dim objInfo As New CProgramPageName 'Return Value
            With objInfo
                .Index = Me.Index
                .Name = Me.Name
                .Entry = Me.Entry
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
            Dim tmpProgramPageName As CProgramPageName = objInfo    'ʂ
            Dim tmpEntry As Boolean

            If Me.Index.Equals(tmpProgramPageName.Index) = False Then Return False
            If Me.Name.Equals(tmpProgramPageName.Name) = False Then Return False
            ' The flag is compared as a Boolean, not as text, so an Entry of "true" equals one of
            ' "True". EditFlag is not compared at all.
            tmpEntry = Me.IsEntry
            If tmpEntry.Equals(tmpProgramPageName.IsEntry) = False Then Return False
            Return True
        End Function

        Sub SetDefault(ByVal _DoInit As Boolean)
            ' Passing True gives the same values the constructor sets. Passing False clears only
            ' Entry and Name and keeps Index and EditFlag.
            If _DoInit = True Then
                Me.myIndex = ""
                Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myEntry = CBool(False)
            Me.myName = ""
        End Sub

        '' <summary>ώۃf[^̏ݒ</summary>
        '' <returns>True:ݒΏ / False:ݒΏۊO</returns>
        '' <remarks>ݒMTvpԍi[̉ɂāAݒΏۂǂ̔f{Xvfł͖Aݒ肩ǂŔfB
        Public Function IsEntryByFlag() As Boolean
            ' Only Modified, Appended or Registered with IsEntry True count as set. Any flag not
            ' listed falls through and returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Registered
                    ' For example, Registered with Entry "False" returns False, while Appended
                    ' with Entry "True" returns True.
                    If Me.IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If
                ' These states never count as set, whatever Entry holds.
                Case CEnumDefine.EEditFlag.Deleted _
                    , CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate _
                    , CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select
        End Function

        '' <summary>ҏW{^҂ݒ肳Ă邩Ԃ</summary>
        '' <returns>True:łɕҏWς݁BǂſBFalse:܂ҏW</returns>
        Public Function IsEdited() As Boolean
            ' True only for Modified, Appended and Deleted. Any other flag gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.NotRegistered _
                    , CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return False
            End Select
        End Function

        ''' <summary>΍ڂłANEg܂ь𗘗p͂ēo^OłɈُl܂܂Ă邩</summary>
        ''' <returns>True:ُlFalse:܂A壁̍ڂtalsebg</returns>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate return True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case CEnumDefine.EEditFlag.NotRegistered _
                    , CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Deleted
                    Return False
            End Select
        End Function

        '' <summary>\ڂǂ݂̔</summary>
        '' <returns>True:\FalseF\ȍڂtalsebg</returns>
        '' <remarks>ݒMTFɂĕԂlςD</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls and is True when either is. An OnError entry therefore
            ' counts as existing even with Entry "False", while a Registered entry with Entry
            ' "False" does not.
            Return (Me.IsEntryByFlag Or Me.IsError)
        End Function

        '**FirstDateModi
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool parses the stored text, so text that is neither a Boolean nor a number
                ' makes this getter throw InvalidCastException. Equals and IsEntryByFlag read
                ' through this getter and can throw the same way.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing a Boolean stores "True" or "False", so a value set here always parses
                ' back in the getter.
                Me.myEntry = Value
            End Set
        End Property

        '' <summary>Nۂ͂ONA</summary>
        Public Sub ClearData()
            ' Only the name is cleared. Unlike SetDefault, this leaves Index, Entry and EditFlag
            ' as they are.
            Me.Name = ""
        End Sub
    End Class
End Namespace
