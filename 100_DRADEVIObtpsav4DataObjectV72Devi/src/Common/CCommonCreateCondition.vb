' Stores two string flags for a create condition: the registration flag, exposed as AutoInfo, and
' the overwrite flag. Both start empty. Copy duplicates the values into a new object, and Equals
' compares them ordinally in the order AutoInfo, then OverWrite.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 作成条件格納クラス
    ''' </summary>
    Public Class CCommonCreateCondition

#Region "作成条件メンバー変数"
        '設定情報登録区分
        Private myAuto As String
        '上書き区分
        Private myOverWrite As String
#End Region

#Region "プロパティー"
        '設定情報登録区分
        Public Property AutoInfo() As String
            Get
                ' The property is named AutoInfo while its backing field is myAuto. XmlSerializer
                ' and callers see only the property name.
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property
        '上書き区分
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Both flags begin as empty strings, so Equals can call String.Equals on them without a
        ''' null check.
        ''' </summary>
        Public Sub New()
            myAuto = ""
            myOverWrite = ""
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonCreateCondition
            Dim objClone As CCommonCreateCondition

            objClone = New CCommonCreateCondition
            objClone.AutoInfo = AutoInfo
            objClone.OverWrite = OverWrite

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            Dim objFrom As CCommonCreateCondition

            ' A Nothing argument makes the first property read throw. Otherwise the result is
            ' False as soon as one flag differs.
            objFrom = CType(objInfo, CCommonCreateCondition)
            '設定情報登録区分比較
            If (Me.AutoInfo.Equals(objFrom.AutoInfo) = False) Then Return False
            '上書き区分比較
            If (Me.OverWrite.Equals(objFrom.OverWrite) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
