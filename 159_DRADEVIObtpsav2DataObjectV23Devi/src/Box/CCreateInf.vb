' Records who created a box and when, as a user name, a creator name and a CCommonTime value, and
' sits inside CBoxInfo. Copy and Equals cover all three members, and the Copy and Equals of
' CBoxInfo call them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace Box
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CCreateInf

        ' Variables
        Private myUserName As String = ""
        Private myCreatorName As String = ""
        ''' <summary>
        ''' Time is created with the instance, so Copy and Equals can call through it without a null
        ''' check.
        ''' </summary>
        Private myTime As New CCommonTime()

        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property

        Public Property CreatorName() As String
            Get
                Return Me.myCreatorName
            End Get
            Set(ByVal Value As String)
                Me.myCreatorName = Value
            End Set
        End Property

        Public Property Time() As CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As CCommonTime)
                Me.myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild this type from XML.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy of CCreateInf.
        ''' </summary>
        Public Function Copy() As CCreateInf
            Dim objDest As New CCreateInf()

            With objDest
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Time goes through its own Copy instead of being assigned, unlike the two
                ' strings.
                .Time = Me.Time.Copy

            End With

            Return objDest
        End Function

        ''' <summary>
        ''' If the given object is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The given object.</param>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean


            ' objInfo must not be Nothing; the two names are compared ordinally and
            ' case-sensitively before Time.
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False

            End With

            Return True

        End Function


    End Class
End Namespace
