Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' The XML namespace is fixed here, so moving or renaming the class does not change the
    ''' serialized namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.UserAuth")> _
    Public Class CMiddleServerInf

#Region "Property"

        ''' <summary>Language
        ''' <para>Name of language  "ESUP" </para></summary>
        ''' <value>ESUP</value>
        ''' <returns>Name of language</returns>
        Private myLanguage As String = ""
        Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        Private myMiddleServerList As New CMiddleServerList
        Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                myMiddleServerList = value
            End Set
        End Property

        Private myScreenInf As New CScreenInf
        Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property

#End Region

        Public Function Copy() As CMiddleServerInf
            Dim tmpObj As New CMiddleServerInf
            With tmpObj
                .Language = Me.Language
                ' The list and screen are taken through their own Copy, so the copy does not share
                ' those instances.
                .MiddleServerList = Me.MiddleServerList.Copy
                .ScreenInf = Me.ScreenInf.Copy
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' check whether has the same values as specified class instance has...
        ''' </summary>
        ''' <param name="objInfo">Instance for comparison. </param>
        ''' <returns>
        ''' Whether check result is ok.
        ''' TRUE:The specified class instance has the same values as object has..
        ''' FALSE:Either one is different.
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' objInfo must not be Nothing. Fields are compared in order and the first mismatch
            ' returns False.
            With objInfo
                If Not Language.Equals(.Language) Then Return False
                If Not MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not ScreenInf.Equals(.ScreenInf) Then Return False
            End With

            Return True

        End Function
    End Class

End Namespace
