'******************************************************************************
'*   DataObject for IPFiltering
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' IPFiltering オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Filtering")> _
	Public Class CIPFiltering


		'-------------
		' Member Feild
        Private myAdmission As CAdmission = New CAdmission()
        ''' <summary>
        ''' Both lists are created with the object, so Copy and Equals can dereference them
        ''' directly. The XmlType attribute gives this class the serialized name "Filtering", not
        ''' the class name.
        ''' </summary>
        Private myRejection As CRejection = New CRejection()


		'-----------
        ' Property
        ''' <summary>
        ''' 矛盾した動作の時に採用する動作一覧
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As CAdmission)
                myAdmission = Value
            End Set
        End Property


        ''' <summary>
        ''' 矛盾した動作の時に拒否する設定一覧
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As CRejection)
                myRejection = Value
            End Set
        End Property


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
		Public Function Copy() As CIPFiltering
			' Each list is rebuilt through its own Copy method, so the new object does not take
			' the same Admission or Rejection references.
			Dim obj As New CIPFiltering

			With obj
                .Admission = Me.Admission.Copy()
				.Rejection = Me.Rejection.Copy()
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean

			With objInfo
                ' Returns True only when Admission and Rejection both report equality through
                ' their own Equals methods. Rejection is not checked once Admission differs. A
                ' Nothing argument is not checked and fails on first access.
                If Not Me.Admission.Equals(.Admission) Then
                    Return (False)
                ElseIf Not Me.Rejection.Equals(.Rejection) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

    End Class

End Namespace
