' Describes one screen used with middle server authentication: three text values (ID, Message,
' Type), a link button list and an authentication object. All five fields start non-null so Copy
' and Equals can reach into them without checks. Copy assigns the strings and takes the nested
' objects' own Copy results. Equals compares the strings with String.Equals, which is ordinal and
' case-sensitive, then delegates to the nested objects and stops at the first difference. A
' Nothing argument to Equals is not tested and fails on the first member access.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports System.Xml.Serialization

Namespace UserAuth

    <XmlTypeAttribute(Namespace:="DataObjectV521.Device.UserAuth")> _
    Public Class CScreenInf
#Region "[変数]"
        'Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
        Private myID As String = ""
        ''' <summary>
        ''' Text fields start as empty strings; setting any of them to Nothing makes Equals throw
        ''' when it calls Equals on that field.
        ''' </summary>
        Private myMessage As String = ""
        Private myType As String = ""
        ''' <summary>
        ''' Created with the instance; replacing it with Nothing through the setter makes both Copy
        ''' and Equals fail on the dereference.
        ''' </summary>
        Private myLinkButtonList As New CLinkButtonList
        ''' <summary>
        ''' No XmlElement attribute overrides the names, so XmlSerializer uses the property name
        ''' Autheintication as the element name; renaming the property changes the serialized form.
        ''' </summary>
        Private myAutheintication As New CMiddleServerAuthentication
        'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28
#End Region

#Region "[プロパティ]"
        ''' <summary>
        ''' Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
        ''' プロパティ[ID] 
        ''' </summary>
        Property ID() As String
            Get
                Return (myID)
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        ''' <summary>
        ''' プロパティ[Message] 
        ''' </summary>
        Property Message() As String
            Get
                Return (myMessage)
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property
        ''' <summary>
        ''' プロパティ[Type] 
        ''' </summary>
        Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' プロパティ[LinkButtonList] 
        ''' </summary>
        Property LinkButtonList() As CLinkButtonList
            Get
                Return (myLinkButtonList)
            End Get
            Set(ByVal value As CLinkButtonList)
                myLinkButtonList = value
            End Set
        End Property
        ''' <summary>
        '''  プロパティ[Autheintication] 
        ''' </summary>
        Property Autheintication() As CMiddleServerAuthentication
            Get
                Return (myAutheintication)
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                myAutheintication = value
            End Set
        End Property
        'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28
#End Region

#Region "[メソッド]"
        ''' <summary>
        ''' Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
        ''' インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CScreenInf
            ' The nested objects this new instance created in its constructor are replaced by the
            ' assignments below.
            Dim objInfo As New CScreenInf
            With objInfo
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                ' Duplication of the nested objects is left to their own Copy methods, so the copy
                ' is only as deep as those methods make it.
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' インスタンスが等しいか判定
        ''' </summary>
        ''' <param name="objInfo">objInfo-比較対称のオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
            'チェック開始
            With objInfo
                '■ID 
                If Me.ID.Equals(.ID) = False Then Return False
                '■Message 
                If Me.Message.Equals(.Message) = False Then Return False
                '■Type 
                If Me.Type.Equals(.Type) = False Then Return False
                '■LinkButtonList 
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then Return False
                '■Autheintication
                If Me.Autheintication.Equals(.Autheintication) = False Then Return False
            End With
            '終点
            Return True
        End Function
        'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28
#End Region

    End Class
End Namespace
