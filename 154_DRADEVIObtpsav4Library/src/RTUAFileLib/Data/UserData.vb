' Holds one user record read from an import file: name, display name, card ID, card type and card
' status, each a plain get/set property with no validation. ReadFileController has DataConverter
' fill lists of these, then sets DisplayUserName and Status in place before handing the list to
' the wizard.
Namespace RTUAFileLib.Data
    ''' <summary>
    ''' テキストファイルから参照したユーザ情報を表す
    ''' </summary>
    ''' <remarks></remarks>
    Public Class UserData

        ''' <summary>
        ''' Compared exactly with registered names by ReadFileController.
        ''' </summary>
        Private _userName As String
        ''' <summary>
        ''' Filled by ReadFileController only when UserName is unique in the file.
        ''' </summary>
        Private _displayUserName As String
        ''' <summary>
        ''' For FcfGeneral, FcfCampus and Ssfc cards, ReadFileController derives a duplicate-check
        ''' key only from a 512-character value.
        ''' </summary>
        Private _cardId As String
        Private _cardType As String
        ''' <summary>
        ''' Keeps CardStatus's default value until setCardStatus assigns Duplicated, Registered or
        ''' Invalidity.
        ''' </summary>
        Private _status As CardStatus

        ''' <summary>
        ''' UserName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return _userName
            End Get
            Set(ByVal Value As String)
                Me._userName = Value
            End Set
        End Property

        ''' <summary>
        ''' DisplayUserName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DisplayUserName() As String
            Get
                Return _displayUserName
            End Get
            Set(ByVal value As String)
                _displayUserName = value
            End Set
        End Property


        ''' <summary>
        ''' CardID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardID() As String
            Get
                Return _cardId
            End Get
            Set(ByVal Value As String)
                Me._cardId = Value
            End Set
        End Property

        ''' <summary>
        ''' CardType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return _cardType
            End Get
            Set(ByVal Value As String)
                Me._cardType = Value
            End Set
        End Property

        ''' <summary>
        ''' 状況
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As CardStatus
            Get
                Return _status
            End Get
            Set(ByVal value As CardStatus)
                Me._status = value
            End Set
        End Property

    End Class
End Namespace
