'******************************************************************************
'*   DataObject for Ftpd
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ftpd オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Ftpd")> _
	Public Class CFtpd


#Region " Feild "
        '-------------
        ' Member Feild
        Private myEnable As String = "False"
#End Region


#Region " Property "
        '-----------
        ' Property
        ''' <summary>
		''' ファイル受信(FTP Server)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

#End Region

#Region " Method "
        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CFtpd
			Dim obj As New CFtpd

			With obj
				.Enable = Me.Enable
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean

			' objInfo and this object's Enable must be non-null, or this throws
			' NullReferenceException. The comparison is case-sensitive.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#End Region

#Region " For V1 Compatible "
		''' <summary>
		''' ファイル受信(FTP Server) (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' "True" and "False" convert cleanly. An empty or other string throws
				' InvalidCastException.
				Return (CType(myEnable, Boolean))
			End Get
			Set(ByVal Value As Boolean)
				' Converting a Boolean yields "True" or "False", so values written here round-trip
				' through the getter.
				myEnable = CType(Value, String)
			End Set
        End Property
#End Region

    End Class

End Namespace
