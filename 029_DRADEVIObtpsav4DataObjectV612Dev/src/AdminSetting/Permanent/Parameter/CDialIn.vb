Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>Dial in information class</summary>
    Public Class CDialIn

#Region " Member "
        ''' <summary>Enable member variable</summary>
        Private myEnable As String
        ''' <summary>FaxNo member variable</summary>
        Private myFaxNo As String
        ''' <summary>TelNo member variable</summary>
        Private myTelNo As String
        ''' <summary>PcFaxNo member variable</summary>
        Private myPcFaxNo As String
#End Region

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()

            ' Enable starts as "False" (CStr(False)), a True/False form rather than the "On"/"Off"
            ' form used by other classes here.
            myEnable = CStr(False)
            myFaxNo = ""
            myTelNo = ""
            myPcFaxNo = ""

        End Sub
#End Region

#Region " Property "
        ''' <summary>Gets or sets the Enable property</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>Gets or sets the FaxNo property</summary>
        Public Property FaxNo() As String
            Get
                Return myFaxNo
            End Get
            Set(ByVal Value As String)
                myFaxNo = Value
            End Set
        End Property

        ''' <summary>Gets or sets the TelNo property</summary>
        Public Property TelNo() As String
            Get
                Return myTelNo
            End Get
            Set(ByVal Value As String)
                myTelNo = Value
            End Set
        End Property

        ''' <summary>Gets or sets the PcFaxNo property</summary>
        Public Property PcFaxNo() As String
            Get
                Return myPcFaxNo
            End Get
            Set(ByVal Value As String)
                myPcFaxNo = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>Copies this CDialIn instance</summary>
        ''' <returns>A CDialIn instance</returns>
        Public Function Copy() As CDialIn

            ' All four strings are copied into a separate instance.
            Dim objCopy As New CDialIn

            With objCopy
                .Enable = Enable
                .FaxNo = FaxNo
                .TelNo = TelNo
                .PcFaxNo = PcFaxNo
            End With

            Return objCopy

        End Function

        ''' <summary>Determine whether this instance of CDialIn is equal to another</summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True if equal; False if not</returns>
        Public Function Equals(ByVal objInfo As CDialIn) As Boolean
            With objInfo
                ' Enable is compared as text, so "False" and "false" are different.
                If Not Enable.Equals(objInfo.Enable) Then Return False
                ' Numbers are compared as text, so a difference only in spacing or punctuation
                ' still makes them unequal.
                If Not FaxNo.Equals(objInfo.FaxNo) Then Return False
                If Not TelNo.Equals(objInfo.TelNo) Then Return False
                If Not PcFaxNo.Equals(objInfo.PcFaxNo) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
