' Holds four text values named for an address and a certificate entry, serialized under an
' explicit XML namespace. All four start as "", Copy duplicates them, and Equals compares them one
' by one as case-sensitive text.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' SMime情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV55.Device.UserAuth.Parameter")> _
    Public Class CSMime

        ''' <summary>
        ''' All four are kept as text; CertSize is not parsed or checked against CertData here.
        ''' </summary>
        Private myAddressType As String
        Private myAddressNo As String
        Private myCertSize As String
        Private myCertData As String

        ''' <summary>
        '''  Get/Setプロパティ：AddressType <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>AddressType</returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：AddressNo <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>AddressNo</returns>
        ''' <remarks></remarks>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：CertSize <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>CertSize</returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：CertData <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>CertData</returns>
        ''' <remarks></remarks>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property

        ''' <summary>
        ''' SMime情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing let Equals call .Equals on each value of a fresh
            ' instance.
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub

        ''' <summary>
        ''' SMime情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>SMime情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMime

            ' Strings are immutable, so sharing them makes the copy independent.
            Dim objSMime As New CSMime

            With objSMime

                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData

            End With

            Return objSMime

        End Function

        ''' <summary>
        ''' SMime情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較SMime情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean

            ' Ordinal, case-sensitive comparison that stops at the first difference. Nothing as
            ' the argument, or a Nothing value on this object, raises NullReferenceException; a
            ' Nothing value on the other object only gives False.
            With objInfo

                If Not Me.AddressType.Equals(.AddressType) Then
                    Return False
                End If

                If Not Me.AddressNo.Equals(.AddressNo) Then
                    Return False
                End If

                If Not Me.CertSize.Equals(.CertSize) Then
                    Return False
                End If

                If Not Me.CertData.Equals(.CertData) Then
                    Return False
                End If

            End With

            ' All four values matched exactly.
            Return True

        End Function

    End Class

End Namespace
