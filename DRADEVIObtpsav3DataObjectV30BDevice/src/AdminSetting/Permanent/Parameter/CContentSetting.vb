Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' One content entry. It carries a number, an Entry flag stored as text, the content text, and
    ''' an EditFlag that tracks its edit state.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CContentSetting

        Private myContentNo As String = ""
        ''' <summary>
        ''' This property get/set Content No.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal Value As String)
                myContentNo = Value
            End Set
        End Property

        Private myEntry As String = CStr(False)
        ''' <summary>
        ''' This property get/set Content Entry.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Private myContent As String = ""
        ''' <summary>
        ''' This property get/set Content.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Content() As String
            Get
                Return myContent
            End Get
            Set(ByVal Value As String)
                myContent = Value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag starts as NotRegistered, which IsEntryByFlag, IsEdited and IsError all treat as
        ''' False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' This property get/set Edit Flag.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CContentSetting without recording setting information.
        '''          It returns an instance of CContentSetting with saving setting information.
        ''' </summary>
        ''' <returns>CContentSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSetting
            Dim objInfo As New CContentSetting
            With objInfo
                .ContentNo = Me.ContentNo
                .Entry = Me.Entry
                .Content = Me.Content
                ' EditFlag is copied here, even though Equals does not compare it.
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CContentSetting and its members with another instanceof class CContentSetting.
        ''' </summary>
        ''' <param name="objInfo">CContentSetting class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean
            ' EditFlag is not compared, so two entries that differ only in EditFlag count as
            ' equal. objInfo and the three strings must be non-Nothing. The comparison is ordinal.
            With objInfo
                If Me.ContentNo.Equals(.ContentNo) = False Then
                    Return False
                ElseIf Me.Entry.Equals(.Entry) = False Then
                    Return False
                ElseIf Me.Content.Equals(.Content) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "Origanal Function"

        ''' <summary>
        ''' Sets the members to defaults
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, ContentNo and EditFlag are kept, so the entry keeps its number
            ' and state. Entry still becomes "False" and Content becomes "".
            If _DoInit Then
                myContentNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myEntry = CStr(False)
            myContent = ""
        End Sub

        ''' <summary>
        ''' This method provides a solution to checking the input parameter number is this Default Setting No.
        ''' </summary>
        ''' <param name="strDefaultNo">Default Setting No.</param>
        ''' <returns>Check result
        ''' <para>True: Data in this class is the input parameter number.</para> 
        ''' <para>False: Data in this class is not the input parameter number.</para></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides are converted to Integer, so "007" matches "7". CInt rounds half to even,
            ' so "2.5" matches "2". A numeric text outside the Integer range makes CInt throw
            ' OverflowException.
            If Not IsNumeric(myContentNo) Then
                Return False
            ElseIf Not IsNumeric(strDefaultNo) Then
                Return False
            ElseIf CInt(myContentNo) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' This method returns entry information by EditFlag value.
        ''' </summary>
        ''' <returns>Entry Information
        ''' <para>True: When application is exist.</para> 
        ''' <para>False: When application is new or not exist.</para></returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Registered counts as an entry. Deleted, NotRegistered and the error states do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method returns edited condition by EditFlag value.
        ''' </summary>
        ''' <returns>Edited condition
        ''' <para>True: When application is edited.</para> 
        ''' <para>False: When application isn't edited.</para></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited. Registered does not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method returns error condition by EditFlag value.
        ''' </summary>
        ''' <returns>Error condition
        ''' <para>True: When application have error.</para> 
        ''' <para>False: When application don't have error.</para></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method returns existing condition.
        ''' </summary>
        ''' <returns>Existing condition
        ''' <para>True: When application is exist.</para> 
        ''' <para>False: When application is not exist.</para></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. Neither call has side effects. An entry in OnError or
            ' OnErrorDuplicate counts as existing even though IsEntryByFlag is False for it.
            Return (IsEntryByFlag() Or IsError())
        End Function

        ''' <summary>
        ''' This property returns entry information.
        ''' </summary>
        ''' <returns>Entry Information
        ''' <para>True: When application is exist.</para> 
        ''' <para>False: When application is new or not exist.</para></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reads the stored Entry text, not EditFlag, so this can disagree with
                ' IsEntryByFlag. It throws InvalidCastException if Entry holds text CBool cannot
                ' convert.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' This method clear data in this class
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only Content is cleared. Unlike SetDefault, this leaves Entry, ContentNo and
            ' EditFlag unchanged.
            Content = ""
        End Sub

#End Region


    End Class
End Namespace
