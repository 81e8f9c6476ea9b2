Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The CardType constants give the texts "Felica" and "Mifare". CardType itself defaults to "",
    ''' and its setter accepts any string.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCardAuthSetting

        ''' <summary>
        ''' Constant - Felica
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardTypeFelica As String = "Felica"

        ''' <summary>
        ''' Constant - Mifare
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CardTypeMifare As String = "Mifare"

        ''' <summary>
        ''' This property get/set Card Action Setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCardActionSetting As String = ""
        Public Property CardActionSetting() As String
            Get
                Return myCardActionSetting
            End Get
            Set(ByVal Value As String)
                myCardActionSetting = Value
            End Set
        End Property

        'CardType
        Private myCardType As String = ""
        ''' <summary>
        ''' Equals compares this text case-sensitively, so "felica" does not match CardTypeFelica.
        ''' </summary>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal Value As String)
                myCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CCardAuthSetting without recording setting information.
        '''          It returns an instance of CCardAuthSetting with saving setting information.
        ''' </summary>
        ''' <returns>CCardAuthSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCardAuthSetting
            Dim objInfo As New CCardAuthSetting
            With objInfo
                ' Both members are strings, so assignment is a complete copy.
                .CardActionSetting = Me.CardActionSetting
                .CardType = Me.CardType
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CCardAuthSetting and its members with another instanceof class CCardAuthSetting.
        ''' </summary>
        ''' <param name="objInfo">CCardAuthSetting class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
            ' objInfo, CardActionSetting and CardType must be non-Nothing. The first field that
            ' differs returns False.
            With objInfo
                If Me.CardActionSetting.Equals(.CardActionSetting) = False Then
                    Return False
                ElseIf Me.CardType.Equals(.CardType) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>The second card kind of a device that reads two (bulk maintenance, 004).</summary>
        Public Property CardType2() As String = ""
        Public Property CardAuthAttributeSetting() As New CCardAuthAttributeSetting
        ''' <summary>The card kinds offered where several may be chosen (On: several).</summary>
        Public Property MultiCardTypeSelect() As String
        Public Property EnableCardTypeList() As New CEnableCardTypeList

        <XmlIgnore()> _
        Public ReadOnly Property IsMultiCardTypeSelectEnable() As Boolean
            Get
                Return MultiCardTypeSelect = "On"
            End Get
        End Property
    End Class
End Namespace
