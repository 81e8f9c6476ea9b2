' Stores creation details as an XML-serializable data object: a login user ID, a creator name and
' a CCommonTime timestamp, with deep copying and field-by-field comparison. The constructor starts
' every member non-null, so deserialized or newly built instances can be copied and compared
' without further setup. Copy and Equals cover the same three members, so a new field must be
' added to both for a copy to stay equal to its source.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Box
    ''' <summary>
    ''' 作成情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CCreateInf

#Region " Field Definitons "
        ''' <summary>ログインユーザーID</summary>
        Private myUserName As String
        ''' <summary>作成者</summary>
        Private myCreatorName As String
        ''' <summary>作成日時</summary>
        Private myTime As CCommonTime
#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' ログインユーザーID
        ''' </summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成者
        ''' </summary>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成日時
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property
#End Region

#Region " Constructor Definitions "
        ''' <summary>
        ''' When the XML serializer fills an instance created here, an element absent from the XML
        ''' leaves that member at this default, so a missing time stays an empty CCommonTime rather
        ''' than Nothing.
        ''' </summary>
        Public Sub New()
            'Called by Deserialize() Method.
            myUserName = String.Empty
            myCreatorName = String.Empty
            myTime = New CCommonTime
        End Sub

#End Region

#Region " Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成するMethod.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CCreateInf

            'generate copy instance
            Dim objInfo As New CCreateInf

            'copy properties
            With objInfo
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Time is a reference type, so it is duplicated through CCommonTime.Copy;
                ' assigning Me.Time directly would make the copy and the source share one
                ' CCommonTime object.
                .Time = Me.Time.Copy
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CCreateInf</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo

                ' Checks run in declaration order and stop at the first mismatch: with UserName
                ' "u1" on both sides but CreatorName "A" against "a", the ordinal, case-sensitive
                ' String.Equals fails on the next line and Time is never compared.
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False
                ' The timestamp comparison is delegated to CCommonTime's Equals.
                If Me.Time.Equals(.Time) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
