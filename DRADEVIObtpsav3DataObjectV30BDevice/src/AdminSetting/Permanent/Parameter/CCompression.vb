Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Four compression flags stored as "True"/"False" text. A new object has MH on and MR, MMR and
    ''' JBIG off. The Is… properties at the end are XmlIgnore, so only Mh, Mr, Mmr and Jbig reach
    ''' XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCompression
        'Mh
        Private myMh As String = "True"
        ''' <summary>
        ''' This property get/set MH compression setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property

        'Mr
        Private myMr As String = "False"
        ''' <summary>
        ''' This property get/set MR compression setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property

        'Mmr
        Private myMmr As String = "False"
        ''' <summary>
        ''' This property get/set MMR compression setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property

        'Jbig
        Private myJbig As String = "False"
        ''' <summary>
        ''' This property get/set JBIG compression setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CCompression without recording setting information.
        '''          It returns an instance of CCompression with saving setting information.
        ''' </summary>
        ''' <returns>CCompression class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCompression
            Dim objInfo As New CCompression
            With objInfo
                ' All four members are strings, so plain assignment copies them fully.
                .Mh = Me.Mh
                .Mr = Me.Mr
                .Mmr = Me.Mmr
                .Jbig = Me.Jbig
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CCompression and its members with another instanceof class CCompression.
        ''' </summary>
        ''' <param name="objInfo">CCompression class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCompression) As Boolean
            ' Comparison is by text: "True" and "true" differ even though IsMh reads both as True.
            ' objInfo and all four strings must be non-Nothing.
            With objInfo
                If Me.Mh.Equals(.Mh) = False Then
                    Return False
                ElseIf Me.Mr.Equals(.Mr) = False Then
                    Return False
                ElseIf Me.Mmr.Equals(.Mmr) = False Then
                    Return False
                ElseIf Me.Jbig.Equals(.Jbig) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' CBool throws InvalidCastException on text it cannot convert, such as "". The
                ' same holds for IsMr, IsMmr and IsJbig.
                Return CBool(myMh)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(Value) writes "True" or "False", the form that the defaults, CBool and
                ' Equals all use.
                myMh = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CBool(myMr)
            End Get
            Set(ByVal Value As Boolean)
                myMr = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CBool(myMmr)
            End Get
            Set(ByVal Value As Boolean)
                myMmr = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return CBool(myJbig)
            End Get
            Set(ByVal Value As Boolean)
                myJbig = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
