' Reads application settings through shared read-only properties, backed by a null-substitution
' helper and mode enums, and adds a partial SOAP client class that manages credentials when its
' URL changes. The message-on-exception flag goes through NZ, so a missing setting becomes True
' before CBool converts it. The web service client records whether UseDefaultCredentials was
' assigned by the caller. Only if it was not does moving Url from a localhost service on port 1024
' or above to another address switch default credentials off.
Imports System.ComponentModel
Imports System.Configuration
Imports VB = Microsoft.VisualBasic

Public Class SecureBrowser
    Public Shared ReadOnly Property prpMsgUser_OnException() As Boolean
        Get
            Try
                ' A missing key gives Nothing, which NZ replaces with True, so the flag defaults
                ' to on. A value CBool cannot convert, such as "yes", throws, and the empty Catch
                ' lets the property return False.
                Return CBool(SecureBrowserClass.NZ(ConfigurationSettings.AppSettings.Item("MsgUser_OnException"), True))

            Catch ex As Exception
            End Try
        End Get
    End Property
    Public Shared ReadOnly Property prpSMT_Phone() As String
        Get
            Try
                ' Returns Nothing when the key is absent, since no default is applied here.
                Return ConfigurationSettings.AppSettings.Item("CALLEMEX_Phone")

            Catch ex As Exception
            End Try
        End Get
    End Property
    Public Shared ReadOnly Property prpURL_Root() As String
        Get
            Try
                Return ConfigurationSettings.AppSettings.Item("URL_Root")

            Catch ex As Exception
                ' Of the three settings, only this one passes its exception to clsMain.LogEx, with
                ' mode None. The property then returns Nothing.
                clsMain.LogEx(ex, SecureBrowserClass.SecureBrowser_Mode.None, False)
            End Try
        End Get
    End Property
End Class
Public Class SecureBrowserClass
    '****************************************************************
    '* handles possibility that object variable is "Nothing" or DBNull
    '****************************************************************
    Public Shared Function NZ(ByVal oObject As Object, _
             ByVal oValueToReturnIfDBNullOrNothing As Object) As Object

        ' The checks run in order: DBNull, then Nothing, then the shared empty string. Anything
        ' else, including 0 or False, is returned unchanged.
        Try
            ' if the object is DBNull,
            ' return the value to return when DBNull or Nothing
            If IsDBNull(oObject) Then
                Return oValueToReturnIfDBNullOrNothing

                ' if the object has no value, 
                ' return the value to return when DBNull or Nothing
            ElseIf oObject Is Nothing Then
                Return oValueToReturnIfDBNullOrNothing

                ' if the object is set equal to String.Empty, 
                ' return the value to return when DBNull or Nothing
            ElseIf oObject Is String.Empty Then
                Return oValueToReturnIfDBNullOrNothing

                ' the object variable is OK, return it
            Else
                Return oObject

            End If
        Catch ex As Exception
        End Try
    End Function
    Public Enum SecureBrowser_Mode As Integer
        None = 0
        Exam = 1
        Proctor = 2
    End Enum
    Public Enum DB_Location
        Hosted = 1
        Dev = 2
        Local = 3
    End Enum
End Class

Namespace WebServices1
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set(ByVal value As String)
                If (IsLocalFileSystemWebService(MyBase.Url) = True _
                            AndAlso useDefaultCredentialsSetExplicitly = False _
                            AndAlso IsLocalFileSystemWebService(value) = False) Then

                    MyBase.UseDefaultCredentials = False
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set(ByVal value As Boolean)
                MyBase.UseDefaultCredentials = value
                ' Marks the setting as the caller's choice, so later Url changes leave it
                ' untouched.
                useDefaultCredentialsSetExplicitly = True
            End Set
        End Property

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Guards the Uri constructor, which would throw on these inputs.
            If (url Is Nothing OrElse url Is String.Empty) Then
                Return False
            End If
            Dim wlt As New System.Uri(url)

            If (wlt.Port >= 1024 AndAlso String.Compare(wlt.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0) Then
                Return True
            End If
            Return False
        End Function
    End Class
End Namespace
