' Describes which pages to request: a type string, a request range held as a CCommonOffsetRange,
' and a specified-page string. The constructor creates the range and empties the strings. Copy
' copies the strings and clones the range, so the copy owns its own range object. Equals checks
' the type, then the range through CCommonOffsetRange.Equals, then the specified pages, stopping
' at the first difference.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 取得するページ数情報クラス
    ''' </summary>
    Public Class CCommonRequestPageCondition
#Region "取得するページ数情報メンバー変数"
        '種別（all,byName）
        Private myType As String
        '範囲指定
        Private myRequestRange As CCommonOffsetRange
        '範囲指定（ページNo毎）
        Private mySpecifiedPage As String

#End Region

#Region "プロパティー"
        '種別（all,byName）
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        '範囲指定
        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return myRequestRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myRequestRange = Value
            End Set
        End Property
        '範囲指定（ページNo毎）
        Public Property SpecifiedPage() As String
            Get
                Return mySpecifiedPage
            End Get
            Set(ByVal Value As String)
                mySpecifiedPage = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
            myType = ""
            ' The range object is created here, so RequestRange is never Nothing on a new
            ' instance.
            myRequestRange = New CCommonOffsetRange()
            mySpecifiedPage = ""
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonRequestPageCondition
            Dim objClone As CCommonRequestPageCondition

            objClone = New CCommonRequestPageCondition
            objClone.Type = Type
            ' Cloning the range keeps edits to the clone's Start or Length away from this object.
            objClone.RequestRange = RequestRange.Copy
            objClone.SpecifiedPage = SpecifiedPage

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean
            Dim objFrom As CCommonRequestPageCondition

            ' Type is compared first. Two conditions with equal Type but range lengths of "10" and
            ' "20" fail at the range step.
            objFrom = CType(objInfo, CCommonRequestPageCondition)
            '種別（all,byName）比較
            If (Me.Type.Equals(objFrom.Type) = False) Then Return False
            '範囲指定比較
            If (Me.RequestRange.Equals(objFrom.RequestRange) = False) Then Return False
            '範囲指定（ページNo毎）比較
            If (Me.SpecifiedPage.Equals(objFrom.SpecifiedPage) = False) Then Return False
            objFrom = Nothing
            ' Reached only when the type, range and specified pages all match.
            Return True
        End Function

    End Class
End Namespace
