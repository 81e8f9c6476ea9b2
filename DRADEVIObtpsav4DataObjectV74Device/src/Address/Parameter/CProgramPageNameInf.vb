' Holds a page-key string and a list of program page names as a value object that can be written
' to XML. Copy builds an independent deep copy and Equals compares the two fields. Copy passes
' list duplication to CProgramPageNameList.Copy, which copies each element in turn, so the
' original and the copy share neither the list nor any element.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' プログラムページ名情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Device_Parameter_User_Printer_ProgramPageNameに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CProgramPageNameInf
#Region "Membar"

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call .Equals on it for a
        ''' freshly constructed instance.
        ''' </summary>
        Private myProgramKeyPerPage As String = ""
        Public Property ProgramKeyPerPage() As String
            Get
                Return myProgramKeyPerPage
            End Get
            Set(ByVal Value As String)
                myProgramKeyPerPage = Value
            End Set
        End Property

        ''' <summary>
        ''' Created here so that Copy and Equals can use it without a null check. If the setter
        ''' replaces it with Nothing, both methods raise NullReferenceException.
        ''' </summary>
        Private myProgramPageNameList As CProgramPageNameList = New CProgramPageNameList
        Public Property ProgramPageNameList() As CProgramPageNameList
            Get
                Return myProgramPageNameList
            End Get
            Set(ByVal Value As CProgramPageNameList)
                myProgramPageNameList = Value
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
        Public Function Copy() As CProgramPageNameInf
            Dim objInf As New CProgramPageNameInf
            With objInf
                .ProgramKeyPerPage = ProgramKeyPerPage
                .ProgramPageNameList = ProgramPageNameList.Copy()
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameInf) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members. The key
            ' comparison is ordinal and case-sensitive, so "A" and "a" differ.
            With objInfo
                If Not Me.ProgramKeyPerPage.Equals(.ProgramKeyPerPage) Then Return False
                If Not Me.ProgramPageNameList.Equals(.ProgramPageNameList) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
