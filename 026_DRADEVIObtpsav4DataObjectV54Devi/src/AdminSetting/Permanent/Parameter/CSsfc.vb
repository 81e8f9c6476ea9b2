' Groups eight settings as plain read/write properties: five numbers held as text (RoomNo,
' FloorNo, BuildingrNo, AreaNo, SecurityLevel), the CompanyCode string, and two child objects of
' types CDiscriminationCodeList and CWriteData. The constructor sets the five numbers to "0", sets
' CompanyCode to empty and creates both children, so a new instance has no Nothing member. Copy
' and Equals walk all eight members in the same order, passing the two children to their own Copy
' and Equals methods.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[V3.5] 機能/PC Link を設定する CSsfc クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSsfc

#Region "Constant"

#End Region

#Region "Member"

        ' Room No.
        Private myRoomNo As String
        ' Floor No.
        Private myFloorNo As String
        ' Building/Wing No.
        Private myBuildingrNo As String
        ' Area No.
        Private myAreaNo As String
        ' Security Level
        Private mySecurityLevel As String
        ' Discrimination Code List
        Private myDiscriminationCodeList As CDiscriminationCodeList
        ' Company Code
        Private myCompanyCode As String
        ' Write Data
        Private myWriteData As CWriteData

#End Region


#Region "Property"

        ''' <summary>
        ''' +[V3.5]Room No.
        ''' </summary>
        Public Property RoomNo() As String
            Get
                Return (myRoomNo)
            End Get
            Set(ByVal Value As String)
                myRoomNo = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Floor No.
        ''' </summary>
        Public Property FloorNo() As String
            Get
                Return (myFloorNo)
            End Get
            Set(ByVal Value As String)
                myFloorNo = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Building/Wing No.
        ''' </summary>
        Public Property BuildingrNo() As String
            Get
                Return (myBuildingrNo)
            End Get
            Set(ByVal Value As String)
                myBuildingrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Area No.
        ''' </summary>
        Public Property AreaNo() As String
            Get
                Return (myAreaNo)
            End Get
            Set(ByVal Value As String)
                myAreaNo = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Security Level
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return (mySecurityLevel)
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Discrimination Code List
        ''' </summary>
        Public Property DiscriminationCodeList() As CDiscriminationCodeList
            Get
                Return (myDiscriminationCodeList)
            End Get
            Set(ByVal Value As CDiscriminationCodeList)
                ' The setter accepts Nothing, but Copy and Equals call methods on this child
                ' without a check, so it must hold an object whenever they run.
                myDiscriminationCodeList = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Company Code
        ''' </summary>
        Public Property CompanyCode() As String
            Get
                Return (myCompanyCode)
            End Get
            Set(ByVal Value As String)
                myCompanyCode = Value
            End Set
        End Property

        ''' <summary>
        ''' +[V3.5]Write Data
        ''' </summary>
        Public Property WriteData() As CWriteData
            Get
                Return (myWriteData)
            End Get
            Set(ByVal Value As CWriteData)
                ' The given reference is stored as is, so the caller and this object share one
                ' CWriteData. Copy, by contrast, gives the new instance the result of the child's
                ' own Copy.
                myWriteData = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' +[V3.5]CSsfc オブジェクトを初期化する
        ''' </summary>
        Public Sub New()

            ' 各メンバを初期化する
            Me.myRoomNo = "0"
            ' The numeric fields default to the text "0" rather than empty. Since Equals compares
            ' text, a later value of "00" differs from "0" although both denote zero.
            Me.myFloorNo = "0"
            Me.myBuildingrNo = "0"
            Me.myAreaNo = "0"
            Me.mySecurityLevel = "0"
            Me.myDiscriminationCodeList = New CDiscriminationCodeList
            Me.myCompanyCode = ""
            Me.myWriteData = New CWriteData

        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' +[V3.5] CSsfc オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSsfc

            ' Strings are assigned directly, being immutable, while the two children are
            ' duplicated by calling their Copy methods rather than by assigning the references.
            Dim objInfo As New CSsfc
            With objInfo
                .RoomNo = Me.RoomNo
                .FloorNo = Me.FloorNo
                .BuildingrNo = Me.BuildingrNo
                .AreaNo = Me.AreaNo
                .SecurityLevel = Me.SecurityLevel
                .DiscriminationCodeList = Me.DiscriminationCodeList.Copy()
                .CompanyCode = Me.CompanyCode
                .WriteData = Me.WriteData.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' +[V3.5] 自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">データオブジェクト</param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CSsfc) As Boolean

            ' objInfo must not be Nothing, nor may any member on this side. Strings are compared
            ' ordinally, so case and leading zeros count, and the two children are compared by
            ' their own Equals. The first difference returns False without checking the rest.
            With objInfo
                If Not Me.RoomNo.Equals(.RoomNo) Then Return False
                If Not Me.FloorNo.Equals(.FloorNo) Then Return False
                If Not Me.BuildingrNo.Equals(.BuildingrNo) Then Return False
                If Not Me.AreaNo.Equals(.AreaNo) Then Return False
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.DiscriminationCodeList.Equals(.DiscriminationCodeList) Then Return False
                If Not Me.CompanyCode.Equals(.CompanyCode) Then Return False
                If Not Me.WriteData.Equals(.WriteData) Then Return False

            End With
            ' True comes back only after all eight comparisons, both children included, have
            ' matched.
            Return True

        End Function

#End Region

    End Class 'CSsfc
End Namespace
