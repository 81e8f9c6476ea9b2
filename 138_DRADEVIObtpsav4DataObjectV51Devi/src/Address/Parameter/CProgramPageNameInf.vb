' Pairs a per-page program key value with the list of program name entries for that page, and
' deep-copies and compares both. New sets the key to empty text and creates an empty list, so Copy
' and Equals can use both members at once.
Namespace Address.Parameter
    ''' <summary>
    ''' ProgramPageNameInf
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV51.Device.Address.Parameter")> _
    Public Class CProgramPageNameInf

        ''' <summary>
        ''' ProgramKeyPerPage
        ''' </summary>
        Private myProgramKeyPerPage As String
        Public Property ProgramKeyPerPage() As String
            Get
                Return myProgramKeyPerPage
            End Get
            Set(ByVal Value As String)
                myProgramKeyPerPage = Value
            End Set
        End Property

        ''' <summary>
        ''' ProgramPageNameList
        ''' </summary>
        Private myProgramPageNameList As CProgramPageNameList
        Public Property ProgramPageNameList() As CProgramPageNameList
            Get
                Return myProgramPageNameList
            End Get
            Set(ByVal Value As CProgramPageNameList)
                myProgramPageNameList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            myProgramKeyPerPage = ""
            myProgramPageNameList = New CProgramPageNameList
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CProgramPageNameInf
            Dim obj As New CProgramPageNameInf
            With obj
                .ProgramKeyPerPage = ProgramKeyPerPage
                ' The list is rebuilt entry by entry through CProgramPageNameList.Copy, so the
                ' copy holds separate entry objects.
                .ProgramPageNameList = ProgramPageNameList.Copy()
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameInf) As Boolean
            With objInfo
                ' objInfo and this key must not be Nothing. The list comparison depends on entry
                ' order and ignores each entry's EditFlag.
                If Not ProgramKeyPerPage.Equals(.ProgramKeyPerPage) Then
                    Return False
                End If
                If Not ProgramPageNameList.Equals(.ProgramPageNameList) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
