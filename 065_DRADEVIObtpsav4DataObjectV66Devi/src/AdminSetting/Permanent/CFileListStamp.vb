' Wraps one Parameter.CRegistFileStampList, created in the constructor, and passes Copy and Equals
' through to that list's own Copy and Equals.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>ファイルスタンプ登録・一覧設定クラス</summary>
    Public Class CFileListStamp
#Region "Member"
        ''' <summary>ファイルスタンプ登録・一覧設定</summary>
        Private myRegistFileStampList As Parameter.CRegistFileStampList
#End Region

#Region "Property"
        ''' <summary>ファイルスタンプ登録・一覧設定</summary>
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal value As Parameter.CRegistFileStampList)
                myRegistFileStampList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Keeps the list non-null after construction. Copy and Equals call methods on it and
            ' throw NullReferenceException if it is later set to Nothing.
            MyClass.RegistFileStampList = New Parameter.CRegistFileStampList
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CFileListStamp</returns>
        Public Function Copy() As CFileListStamp
            Dim result As New CFileListStamp
            ' Uses the list's Copy instead of handing the same list object to the result.
            result.RegistFileStampList = MyClass.RegistFileStampList.Copy
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the result is whatever the list's Equals reports.
                If MyClass.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
