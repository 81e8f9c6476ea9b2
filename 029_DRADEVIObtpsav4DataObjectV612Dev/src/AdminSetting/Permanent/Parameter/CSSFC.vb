Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' SSFC
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSsfc
        ''' <summary>Ķ½◊</summary>
        Private myRoomNo As String
        ''' <summary>─µ╧▒</summary>
        Private myFloorNo As String
        ''' <summary>Čfč╩─░</summary>
        Private myBuildingrNo As String
        ''' <summary>Š›╬Ž─░</summary>
        Private myAreaNo As String
        ''' <summary>ē┬ī°└½</summary>
        Private mySecurityLevel As String
        ''' <summary>╩╠╩╦▓∙╣╣</summary>
        Private myDiscriminationCodeList As CDiscriminationCodeList
        ''' <summary>╚╩╝░╣¹╠ß╬╩</summary>
        Private myCompanyCode As String
        ''' <summary>ŽĀŪų═┤│Ą═©╚¶</summary>
        Private myWriteData As CWriteData

        ''' <summary>Ķ½◊<summary>
        Public Property RoomNo() As String
            Get
                Return myRoomNo
            End Get
            Set(ByVal value As String)
                myRoomNo = value
            End Set
        End Property

        ''' <summary>─µ╧▒<summary>
        Public Property FloorNo() As String
            Get
                Return myFloorNo
            End Get
            Set(ByVal value As String)
                myFloorNo = value
            End Set
        End Property

        ''' <summary>Čfč╩─░<summary>
        Public Property BuildingrNo() As String
            Get
                Return myBuildingrNo
            End Get
            Set(ByVal value As String)
                myBuildingrNo = value
            End Set
        End Property

        ''' <summary>Š›╬Ž─░<summary>
        Public Property AreaNo() As String
            Get
                Return myAreaNo
            End Get
            Set(ByVal value As String)
                myAreaNo = value
            End Set
        End Property

        ''' <summary>ē┬ī°└½<summary>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        ''' <summary>╩╠╩╦▓∙╣╣<summary>
        Public Property DiscriminationCodeList() As CDiscriminationCodeList
            Get
                Return myDiscriminationCodeList
            End Get
            Set(ByVal value As CDiscriminationCodeList)
                myDiscriminationCodeList = value
            End Set
        End Property

        ''' <summary>╚╩╝░╣¹╠ß╬╩<summary>
        Public Property CompanyCode() As String
            Get
                Return myCompanyCode
            End Get
            Set(ByVal value As String)
                myCompanyCode = value
            End Set
        End Property

        ''' <summary>ŽĀŪų═┤│Ą═©╚¶<summary>
        Public Property WriteData() As CWriteData
            Get
                Return myWriteData
            End Get
            Set(ByVal value As CWriteData)
                myWriteData = value
            End Set
        End Property
        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string starts as "0" or empty and both nested objects are created here,
            ' because Copy and Equals call members on each field with no null check; a property
            ' set to Nothing makes those calls throw.
            myRoomNo = "0"
            myFloorNo = "0"
            myBuildingrNo = "0"
            myAreaNo = "0"
            mySecurityLevel = "0"
            myDiscriminationCodeList = New CDiscriminationCodeList() '▓╗╬¬─¼╚Ž
            myCompanyCode = ""
            myWriteData = New CWriteData()
        End Sub

        ''' <summary>
        ''' ┐─┬ĪŽ±
        ''' </summary>
        ''' <returns>┐─┬ĪĮß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsfc
            ' The nested list and write data go through their own Copy methods; the strings are
            ' immutable, so plain assignment is enough for them.
            Dim objInfo As New CSsfc
            With objInfo
                .RoomNo = RoomNo
                .FloorNo = FloorNo
                .BuildingrNo = BuildingrNo
                .AreaNo = AreaNo
                .SecurityLevel = SecurityLevel
                .DiscriminationCodeList = DiscriminationCodeList.Copy()
                .CompanyCode = CompanyCode
                .WriteData = WriteData.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝█ĪŽ±
        ''' </summary>
        ''' <param name="objInfo">▒╚╝█Ą─ĪŽ±</param>
        ''' <returns>▒╚╝█Įß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSsfc) As Boolean
            ' The parameter is typed CSsfc, so Object.Equals is not overridden. A Nothing argument
            ' throws NullReferenceException instead of returning False.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "0" and "00" differ here.
                If Not RoomNo.Equals(.RoomNo) Then Return False
                If Not FloorNo.Equals(.FloorNo) Then Return False
                If Not BuildingrNo.Equals(.BuildingrNo) Then Return False
                If Not AreaNo.Equals(.AreaNo) Then Return False
                If Not SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not DiscriminationCodeList.Equals(.DiscriminationCodeList) Then Return False
                If Not CompanyCode.Equals(.CompanyCode) Then Return False
                If Not WriteData.Equals(.WriteData) Then Return False
            End With

            Return True
        End Function


    End Class
End Namespace
