' Represents one program page name entry: an index, a name, a registration flag kept as Boolean
' text, and an edit-state flag of type EEditFlag that is held in memory only. The status queries
' combine that edit state, and in two cases also the registration flag, to report whether the
' entry is registered, edited, in error or present. Copy carries all four values, but Equals
' ignores the edit state, so two entries in different edit states can still compare equal.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace Address.Parameter
    ''' <summary>
    ''' プログラムページ名情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Device_Parameter_User_Printer_ProgramPageName_ProgramPageNameに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CProgramPageName
#Region "Membar"

        Private myIndex As String = ""
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private myEntry As String = CStr(False)
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' XmlIgnore keeps the edit state out of serialized data, so a deserialized entry starts at
        ''' NotRegistered from the field initializer.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CProgramPageName
            Dim objInf As New CProgramPageName
            With objInf
                .Index = Index
                .Name = Name
                .Entry = Entry
                ' EditFlag is copied even though Equals does not compare it.
                .EditFlag = EditFlag
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' Entry is compared as Boolean, so "True" and "true" match, while Index and Name
                ' compare case-sensitively; EditFlag is not compared.
                If Not Me.IsEntry.Equals(.IsEntry) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True it clears everything, including Index and the edit state; with False
        ''' it clears Name and Entry but keeps Index and EditFlag.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myIndex = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myEntry = CStr(False)
            myName = ""
        End Sub


        '''<summary>
        '''フラグが「有効登録」を示しているか？
        '''</summary>
        '''<returns>「有効登録」ならTrue</returns>
        '''<remarks>インスタンスの「EditFlag」「Entry」両方の値に依存します。</remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Example: EditFlag Modified with Entry "True" gives True; the same Entry with
            ' NotRegistered or Deleted gives False, as does Registered with Entry "False".
            Select Case myEditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Appended
                    If Me.IsEntry = True Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Deleted counts as edited even though IsEntryByFlag never treats it as an entry.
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

        Public Function IsExist() As Boolean
            ' Or evaluates both calls. Example: EditFlag OnError with Entry "False" gives True
            ' through IsError, while Deleted with Entry "True" gives False.
            Return (IsEntryByFlag() Or IsError())
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        '''<summary>
        '''現在保持しているデータを消去
        '''</summary>
        Public Sub ClearData()
            ' Clears only Name; Index, Entry and EditFlag are left as they are, unlike SetDefault.
            Name = ""
        End Sub


#End Region

    End Class
End Namespace
