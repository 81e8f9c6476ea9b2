' Groups a language string, a list of middle-server controls and screen information into one
' XML-serializable object. Copy builds a deep copy: it assigns the string and calls Copy on the
' list and on the screen object. Equals compares the same three members in that order and returns
' False at the first difference.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' Places the type in the DataObjectV50.Device.UserAuth XML namespace, the same namespace that
    ''' CMiddleServerList and CScreenInf use.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.UserAuth")> _
    Public Class CMiddleServerInf
        ''' <summary>
        ''' MiddleServerL[X1
        ''' </summary>
        ''' <remarks></remarks>
        Private myLanguage As String = ""
        ''' <summary>
        ''' MiddleServerL[X1
        ''' </summary>
        ''' <remarks></remarks>
        Private myMiddleServerList As CMiddleServerList = New CMiddleServerList()

        ''' <summary>
        ''' ó\ñ	Ê
        ''' </summary>
        ''' <remarks></remarks>
        Private myScreenInf As CScreenInf = New CScreenInf()

#Region " Public Member Functions "

        ''' <summary>
        ''' MiddleServer CX^XI
        ''' </summary>
        ''' <value>MiddleServer CX^NXI</value>
        ''' <returns>MiddleServer CX^NXI</returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' MiddleServerL[XI
        ''' </summary>
        ''' <value>MiddleServerL[X</value>
        ''' <returns>MiddleServerL[XI</returns>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return Me.myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                Me.myMiddleServerList = value
            End Set
        End Property

        ''' <summary>
        ''' ó\ñ	ÊI
        ''' </summary>
        ''' <value>ó\ñ	Ê</value>
        ''' <returns>ó\ñ	ÊI</returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                Return Me.myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                Me.myScreenInf = value
            End Set
        End Property

        ''' <summary>
        ''' ÇîõÇ¶Ç˚R}hÃÉPbg
        ''' </summary>
        ''' <returns>ÇîõÇ¶Ç˚R}hÃÉPbg</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            'Ç¶Ç·ÈÃCX^XÂÅ
            Dim mySelf As CMiddleServerInf = New CMiddleServerInf()

            'eÉoÃÉRs[è
            With mySelf
                ' Language is an immutable string, so assigning it is enough. The list and the
                ' screen object go through their own Copy methods, so the new object does not
                ' share them with this one.
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With

            'êçœf[^ÇÒÑüÂÅ
            Return mySelf
        End Function

        ''' <summary>
        ''' f[^êr
        ''' </summary>
        ''' <param name="objInfo">ÈR}hf[^</param>
        ''' <returns>
        ''' <c>True</c>: ÈR}hÌÅµf[^èA
        ''' <c>False</c>: ÈíÆRs[Ädf[^è
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            Dim myItem As CMiddleServerInf

            myItem = objInfo

            With myItem
                ' Ordinal, case-sensitive comparison, so "en" and "EN" differ.
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
                ' The lists compare element by element in order, so the same controls in another
                ' order make the objects unequal.
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then
                    Return False
                End If
                If Me.ScreenInf.Equals(.ScreenInf) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
