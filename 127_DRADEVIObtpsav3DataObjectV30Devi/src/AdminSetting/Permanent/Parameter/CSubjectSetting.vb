' Holds one subject entry for admin settings: a number, an entry flag kept as the string "True" or
' "False", a title and an EEditFlag edit state. IsEntryByFlag, IsEdited, IsError and IsExist each
' map EditFlag onto a yes/no answer, and the collection class combines IsError and IsEdited over
' all of its items. Copy carries all four members, but Equals leaves EditFlag out, so content
' equality ignores edit state.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine


Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' AdminSetting用用 件名
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSubjectSetting
        Private mySubjectNo As String = ""

#Region "プロパティ定義"

        ''' <summary>
        ''' 件名No
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SubjectNo() As String
            Get
                Return (mySubjectNo)
            End Get
            Set(ByVal value As String)
                mySubjectNo = value
            End Set
        End Property
        ''' <summary>
        ''' CType(False, String) yields "False", so the entry starts as off and IsEntry can read it
        ''' back without a conversion error.
        ''' </summary>
        Private myEntry As String = CType(False, String)
        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Private mySubjectTitle As String = ""
        ''' <summary>
        ''' 件名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SubjectTitle() As String
            Get
                Return (mySubjectTitle)
            End Get
            Set(ByVal value As String)
                mySubjectTitle = value
            End Set
        End Property


        ''' <summary>
        ''' Starts as NotRegistered, which every status test below treats as not present, not edited
        ''' and not an error.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' 編集 フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSetting
            Dim tmp As CSubjectSetting = New CSubjectSetting()
            With tmp
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                .EditFlag = Me.EditFlag
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSubjectSetting) As Boolean

            ' EditFlag is not compared, so a Registered item and a Modified copy with the same
            ' number, entry and title count as equal. A Nothing argument raises
            ' NullReferenceException.
            With objInfo
                If (Not (Me.SubjectNo).Equals(.SubjectNo)) Then Return False
                If (Not (Me.Entry).Equals(.Entry)) Then Return False
                If (Not (Me.SubjectTitle).Equals(.SubjectTitle)) Then Return False
            End With

            Return True

        End Function

#End Region

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <param name="_DoInit"> True:All, false:appの値除く</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            'Noはすべて上書き
            If (_DoInit = True) Then
                ' Number and edit state are reset only on full initialization. With False they
                ' keep their values, and only the entry and title return to their defaults.
                Me.mySubjectNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myEntry = CType(False, String)
            Me.mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' デフォルト値があるかを確認する
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルト値</param>
        ''' <returns>Trueの時デフォルト値がある</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both numbers must pass IsNumeric and are then compared after CInt, so "007" and "7"
            ' match, while "" or "A" never matches. A numeric string beyond the Integer range
            ' raises OverflowException in CInt.
            If Not IsNumeric(Me.mySubjectNo) Then Return (False)
            If Not IsNumeric(strDefaultNo) Then Return (False)
            If CInt(Me.mySubjectNo) = CInt(strDefaultNo) Then Return (True)

            Return (False)
        End Function

        ''' <summary>
        ''' エントリーフラグより存在するかを判断する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Deleted, NotRegistered and both error states fall to Case Else and return False.
            Select Case Me.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 編集されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Any EditFlag value not listed in either Case leaves the function at its default
            ' result, False.
            Select Case Me.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return (True)
                Case EEditFlag.Registered, EEditFlag.NotRegistered, EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' エラーかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case Me.EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Deleted, _
                     EEditFlag.NotRegistered, EEditFlag.Appended
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' データが存在するかを返す
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for Modified, Appended, Registered,
            ' OnError and OnErrorDuplicate, and False for Deleted and NotRegistered.
            Return (Me.IsEntryByFlag() Or Me.IsError())
        End Function

        ''' <summary>
        ''' Hidden from XML, so only the Entry string is serialized. The getter converts with CType,
        ''' so "True" or "1" reads as True and text such as "" raises InvalidCastException. The
        ''' setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return (CType(Me.myEntry, Boolean))
            End Get
            Set(ByVal value As Boolean)
                Me.myEntry = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Only the title is cleared. Unlike SetDefault, this leaves the number, entry flag and
        ''' edit state as they are.
        ''' </summary>
        Public Sub ClearData()
            Me.SubjectTitle = ""
        End Sub
    End Class
End Namespace
