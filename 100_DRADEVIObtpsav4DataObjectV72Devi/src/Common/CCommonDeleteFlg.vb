' Holds the delete-all flag and the selective-delete value, DeleteNo, as strings. Both start
' empty. Copy carries both values into a new instance. Equals compares DeleteAll first and
' DeleteNo second, using ordinal string comparison.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 削除区分
    ''' </summary>
    Public Class CCommonDeleteFlg
#Region "削除区分メンバー変数"
        '全削除区分
        Private myDeleteAll As String
        '選択削除区分
        Private myDeleteNo As String
#End Region

#Region "プロパティー"
        '全削除区分
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
        End Property
        '選択削除区分
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty defaults keep both fields non-null, which Equals relies on when it calls Equals on
        ''' them.
        ''' </summary>
        Public Sub New()
            myDeleteAll = ""
            myDeleteNo = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonDeleteFlg
            Dim objClone As CCommonDeleteFlg

            ' Strings are immutable, so assigning the same values yields a copy that cannot be
            ' changed through this object.
            objClone = New CCommonDeleteFlg
            objClone.DeleteAll = DeleteAll
            objClone.DeleteNo = DeleteNo

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            Dim objFrom As CCommonDeleteFlg

            ' Returns False at the first differing flag. Both sides must hold non-null values.
            objFrom = CType(objInfo, CCommonDeleteFlg)
            '全削除区分比較
            If (Me.DeleteAll.Equals(objFrom.DeleteAll) = False) Then Return False
            '選択削除区分比較
            If (Me.DeleteNo.Equals(objFrom.DeleteNo) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
