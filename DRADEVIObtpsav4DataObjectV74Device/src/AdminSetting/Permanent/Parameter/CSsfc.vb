Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' SSFC設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSsfc

#Region "Fields"
        ''' <summary>ルーム番号</summary>
        Private myRoomNo As String = "0"
        ''' <summary>フロア番号</summary>
        Private myFloorNo As String = "0"
        ''' <summary>棟番号</summary>
        Private myBuildingrNo As String = "0"
        ''' <summary>エリア番号</summary>
        Private myAreaNo As String = "0"
        ''' <summary>セキュリティレベル</summary>
        Private mySecurityLevel As String = "0"
        ''' <summary>識別子</summary>
        Private myDiscriminationCodeList As New CDiscriminationCodeList
        ''' <summary>会社コード</summary>
        Private myCompanyCode As String = ""

        '情報書込み
        Private myWriteData As New CWriteData

#End Region

#Region "Properties"
        ''' <summary>ルーム番号</summary>
        Public Property RoomNo() As String
            Get
                Return myRoomNo
            End Get
            Set(ByVal value As String)
                myRoomNo = value
            End Set
        End Property

        ''' <summary>フロア番号</summary>
        Public Property FloorNo() As String
            Get
                Return myFloorNo
            End Get
            Set(ByVal value As String)
                myFloorNo = value
            End Set
        End Property

        ''' <summary>棟番号</summary>
        Public Property BuildingrNo() As String
            Get
                Return myBuildingrNo
            End Get
            Set(ByVal value As String)
                myBuildingrNo = value
            End Set
        End Property

        ''' <summary>エリア番号</summary>
        Public Property AreaNo() As String
            Get
                Return myAreaNo
            End Get
            Set(ByVal value As String)
                myAreaNo = value
            End Set
        End Property

        ''' <summary>セキュリティレベル</summary>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        ''' <summary>識別子リスト</summary>
        Public Property DiscriminationCodeList() As CDiscriminationCodeList
            Get
                Return myDiscriminationCodeList
            End Get
            Set(ByVal value As CDiscriminationCodeList)
                myDiscriminationCodeList = value
            End Set
        End Property

        ''' <summary>会社コード</summary>
        Public Property CompanyCode() As String
            Get
                Return myCompanyCode
            End Get
            Set(ByVal value As String)
                myCompanyCode = value
            End Set
        End Property

        ''' <summary>情報書込み</summary>
        Public Property WriteData() As CWriteData
            Get
                Return myWriteData
            End Get
            Set(ByVal value As CWriteData)
                myWriteData = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' A new instance has "0" in each number field, "" as the company code, and both child
        ''' objects already created. Copy and Equals therefore never meet Nothing on a fresh
        ''' instance.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As CSsfc
            Dim objNew As New CSsfc
            With objNew
                .RoomNo = Me.RoomNo
                .FloorNo = Me.FloorNo
                .BuildingrNo = Me.BuildingrNo
                .AreaNo = Me.AreaNo
                .SecurityLevel = Me.SecurityLevel
                ' DiscriminationCodeList and WriteData are copied through their own Copy methods,
                ' so the new object does not share their references.
                .DiscriminationCodeList = Me.DiscriminationCodeList.Copy
                .CompanyCode = Me.CompanyCode
                .WriteData = Me.WriteData.Copy
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. The number fields are strings compared ordinally, so "0"
        ''' and "00" differ. Checking stops at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsfc) As Boolean
            With objInfo
                If Me.RoomNo.Equals(.RoomNo) = False Then Return False
                If Me.FloorNo.Equals(.FloorNo) = False Then Return False
                If Me.BuildingrNo.Equals(.BuildingrNo) = False Then Return False
                If Me.AreaNo.Equals(.AreaNo) = False Then Return False
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
                ' If DiscriminationCodeList or WriteData has been set to Nothing, Copy and Equals
                ' throw at these calls.
                If Me.DiscriminationCodeList.Equals(.DiscriminationCodeList) = False Then Return False
                If Me.CompanyCode.Equals(.CompanyCode) = False Then Return False
                If Me.WriteData.Equals(.WriteData) = False Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
