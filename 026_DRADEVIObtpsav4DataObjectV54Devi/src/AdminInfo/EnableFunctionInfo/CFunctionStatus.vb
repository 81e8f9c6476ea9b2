' Records a named device function together with a text status, and keeps such records in a typed
' list that can be deep-copied and compared entry by entry. A new CFunctionStatus starts with an
' empty code and the Unidentifed status. IsEnable reads True only when Status is exactly the
' Enable text. The list's Copy calls each entry's Copy, and its Equals calls each entry's typed
' Equals at the same position.
Namespace AdminInfo.EnableFunctionInfo

    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatus")> _
    Public Class CFunctionStatus
#Region " Member "
        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบสถานะ
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionCode As String
        ''' <summary>
        ''' สถานะของ Function ( "Enable","Disable","notSupported" และ "Unidentifed")
        ''' </summary>
        ''' <remarks></remarks>
        Private myStatus As String

        ''' <summary>
        ''' Status values. The constructor and IsEnable use these constants, so callers should
        ''' assign them rather than retype the text, because any difference in letter case or
        ''' spelling breaks the match.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"


        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"

#End Region

#Region " Constructor "
        Public Sub New()
            ' The fields have no initializers, so this constructor is what keeps them non-Nothing.
            ' Equals relies on that because it calls String.Equals on both fields.
            myFunctionCode = ""
            myStatus = Status_Unidentifed
        End Sub
#End Region

#Region " Property "

        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบสถานะ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal Value As String)
                myFunctionCode = Value
            End Set
        End Property
        ''' <summary>
        ''' สถานะของ Function ( "Enable","Disable","notSupported" และ "Unidentifed")
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Public ReadOnly Property IsEnable() As Boolean
            Get
                If Status Is Nothing Then Return False
                ' The comparison is ordinal and case-sensitive. "Enable" gives True, while
                ' "enable", "Enable " and "WaitReboot" all give False.
                If Status_Enable.Equals(Status) Then Return True
                Return False
            End Get
        End Property
#End Region
#Region " Method "
        Public Function Copy() As CFunctionStatus
            Dim objworkInfo As New CFunctionStatus

            With objworkInfo
                .FunctionCode = FunctionCode
                ' Both strings are copied by reference, which is enough because strings are
                ' immutable; a Nothing Status is carried across unchanged.
                .Status = Status
            End With

            Return objworkInfo
        End Function

        Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean

            ' objInfo must not be Nothing, and this instance's FunctionCode and Status must be
            ' non-Nothing, as the constructor sets them.
            With objInfo
                If Not FunctionCode.Equals(.FunctionCode) Then Return False
                If Not Status.Equals(.Status) Then Return False
            End With

            Return True

        End Function
#End Region
    End Class

    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatusList")> _
    Public Class CFunctionStatusList
        Inherits CollectionBase

#Region " Constructor "
        Public Sub New()
        End Sub
#End Region

#Region " Method "

        ''' <summary>
        ''' Indexing follows CollectionBase.List, which rejects any index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                Return CType(List(index), CFunctionStatus)
            End Get
            Set(ByVal value As CFunctionStatus)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CFunctionStatus) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, which CFunctionStatus does not override,
        ''' so they match entries by reference. To find an entry by value, loop over the list and
        ''' call the typed Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CFunctionStatus)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>CFunctionStatusList คัดลอกข้อมูล</summary>
        ''' <returns>CFunctionStatusList</returns>
        ''' <remarks>CFunctionStatusList คัดลอกข้อมูล</remarks>
        Public Function Copy() As CFunctionStatusList
            Dim objClone As New CFunctionStatusList
            Dim intCount As Integer
            For intCount = 0 To (Me.Count - 1)
                ' Each entry is copied through its own Copy, which produces new CFunctionStatus
                ' objects in the same order.
                objClone.Add(Me(intCount).Copy)
            Next
            Return objClone
        End Function

        ''' <summary>CFunctionStatusList ตรวจสอบความเท่ากัน</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>CFunctionStatusList ตรวจสอบความเท่ากัน</remarks>
        Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Unequal lengths return False before any entry is read, and two empty lists are
            ' equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim I As Integer
            For I = 0 To (Me.Count - 1)
                If Not objInfo(I).Equals(Me(I)) Then
                    Return False
                End If
            Next

            Return True

        End Function

#End Region
    End Class
End Namespace
