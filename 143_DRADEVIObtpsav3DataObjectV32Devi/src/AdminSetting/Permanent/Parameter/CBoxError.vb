' Stores two string settings for box-number errors: one for numbers longer than four digits and
' one for boxes that are not registered. Both start empty. Copy puts both values into a new
' instance and Equals compares them in that order.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBoxError

#Region "Member"


        ''' <summary>
        ''' 4桁を超えた場合
        ''' </summary>
        Private myOver4Digit As String = ""
        ''' <summary>
        '''登録されていないボックスの場合
        ''' </summary>
        Private myUnregisteredBox As String = ""

#End Region

#Region "Property"
        ''' <summary>
        ''' 4桁を超えた場合
        ''' </summary>
        Public Property Over4Digit() As String
            Get
                Return Me.myOver4Digit
            End Get
            Set(ByVal Value As String)
                Me.myOver4Digit = Value
            End Set
        End Property
        ''' <summary>
        '''登録されていないボックスの場合
        ''' </summary>
        Public Property UnregisteredBox() As String
            Get
                Return Me.myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                Me.myUnregisteredBox = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxError
            ' The strings are shared by reference, which is enough because String values cannot
            ' change after creation.
            Dim Info As New CBoxError
            With Info
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox

            End With
            Return Info

        End Function

        ''' <summary>
        ''' 等しいかどうか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しいかどうか</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean

            ' Returns False at the first differing string using ordinal comparison; objInfo must
            ' not be Nothing, and this instance's strings must not be Nothing either.
            With objInfo
                If Over4Digit.Equals(.Over4Digit) = False Then Return False
                If UnregisteredBox.Equals(.UnregisteredBox) = False Then Return False
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
