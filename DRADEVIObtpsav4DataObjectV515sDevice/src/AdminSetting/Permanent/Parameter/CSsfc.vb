' Holds the SSFC base settings. These are room, floor, building and area numbers and a security
' level, all kept as text that defaults to "0", plus a company code that defaults to empty text.
' Two nested objects, a CDiscriminationCodeList and a CWriteData, are created when the instance is
' constructed. Copy builds a fresh instance and passes both nested objects through their own Copy.
' Equals compares the members in declaration order and returns False at the first mismatch,
' leaving the nested comparisons to those classes' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' SSFC基本設定
    ''' </summary>
    Public Class CSsfc

#Region "Members"
        ''' <summary>
        ''' The number-like members are strings defaulting to "0", so a new instance can be copied
        ''' and compared before anything is loaded. No setter checks that the text is numeric.
        ''' </summary>
        Private myRoomNo As String = "0"
        Private myFloorNo As String = "0"
        Private myBuildingrNo As String = "0"
        Private myAreaNo As String = "0"
        Private mySecurityLevel As String = "0"
        ''' <summary>
        ''' The nested objects exist from construction, so Copy and Equals call them without checks.
        ''' Assigning Nothing through their properties makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myDiscriminationCodeList As New CDiscriminationCodeList
        ''' <summary>
        ''' Only CompanyCode defaults to empty text rather than "0".
        ''' </summary>
        Private myCompanyCode As String = ""
        Private myWriteData As New CWriteData
#End Region

#Region "Properties"
        ''' <summary>部屋No</summary>
        Public Property RoomNo() As String
            Get
                Return Me.myRoomNo
            End Get
            Set(ByVal Value As String)
                Me.myRoomNo = Value
            End Set
        End Property

        ''' <summary>フロアNo</summary>
        Public Property FloorNo() As String
            Get
                Return Me.myFloorNo
            End Get
            Set(ByVal Value As String)
                Me.myFloorNo = Value
            End Set
        End Property

        ''' <summary>建物No</summary>
        Public Property BuildingrNo() As String
            Get
                Return Me.myBuildingrNo
            End Get
            Set(ByVal Value As String)
                Me.myBuildingrNo = Value
            End Set
        End Property

        ''' <summary>エリアNo</summary>
        Public Property AreaNo() As String
            Get
                Return Me.myAreaNo
            End Get
            Set(ByVal Value As String)
                Me.myAreaNo = Value
            End Set
        End Property

        ''' <summary>機密レベル</summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>集計機能I/U区分式所属グループ識別コードリスト</summary>
        Public Property DiscriminationCodeList() As CDiscriminationCodeList
            Get
                Return Me.myDiscriminationCodeList
            End Get
            Set(ByVal Value As CDiscriminationCodeList)
                Me.myDiscriminationCodeList = Value
            End Set
        End Property

        ''' <summary>会社コード</summary>
        Public Property CompanyCode() As String
            Get
                Return Me.myCompanyCode
            End Get
            Set(ByVal Value As String)
                Me.myCompanyCode = Value
            End Set
        End Property

        ''' <summary>書込み属性追加データ</summary>
        Public Property WriteData() As CWriteData
            Get
                Return Me.myWriteData
            End Get
            Set(ByVal Value As CWriteData)
                Me.myWriteData = Value
            End Set
        End Property

#End Region

#Region "Functions"
        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CSsfc
            ' New CSsfc reruns the field initialisers and creates nested objects that the
            ' assignments below immediately replace.
            Dim objNewInstance As New CSsfc
            With objNewInstance
                .RoomNo = Me.RoomNo
                .FloorNo = Me.FloorNo
                .BuildingrNo = Me.BuildingrNo
                .AreaNo = Me.AreaNo
                .SecurityLevel = Me.SecurityLevel
                ' The nested list is copied through its own Copy instead of sharing the original's
                ' reference; WriteData below is handled the same way.
                .DiscriminationCodeList = Me.DiscriminationCodeList.Copy
                .CompanyCode = Me.CompanyCode
                .WriteData = Me.WriteData.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSsfc) As Boolean
            ' A Nothing objInfo raises NullReferenceException at the first member access.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "01" and "1" count as different
                ' room numbers, and the same holds for the other number fields.
                If Not Me.RoomNo.Equals(.RoomNo) Then
                    Return False
                End If
                If Not Me.FloorNo.Equals(.FloorNo) Then
                    Return False
                End If
                If Not Me.BuildingrNo.Equals(.BuildingrNo) Then
                    Return False
                End If
                If Not Me.AreaNo.Equals(.AreaNo) Then
                    Return False
                End If
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                ' The nested comparisons depend on those classes' own Equals; a mismatch here ends
                ' the check before CompanyCode is examined.
                If Not Me.DiscriminationCodeList.Equals(.DiscriminationCodeList) Then
                    Return False
                End If
                If Not Me.CompanyCode.Equals(.CompanyCode) Then
                    Return False
                End If
                If Not Me.WriteData.Equals(.WriteData) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
