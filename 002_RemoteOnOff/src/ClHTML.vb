' Fetches the body of a URL as text decoded as Shift-JIS. The three public overloads all pass
' their arguments to one private reader, with an empty string meaning that a credential part is
' not given. Any exception is turned into the literal return value "error", so callers must
' compare against that string.
Imports System.Text
Imports System.Net
Imports System.IO

Public Class Clhtml
    ''' <summary>
    ''' URLのHTMLを読み込み
    ''' </summary>
    Public Shared Function URLread(ByRef url As String) As String
        Return mWebReader(url, "", "", "")
    End Function
    Public Shared Function URLread(url As String, user As String, pass As String) As String

        Return mWebReader(url, user, pass, "")

    End Function
    Public Shared Function URLread(url As String, user As String, pass As String, domain As String) As String
        Return mWebReader(url, user, pass, domain)
    End Function

    Private Shared Function mWebReader(ByVal url As String, user As String, pass As String, domain As String) As String
        Dim myStreamReader As StreamReader
        Dim myWebResponse As WebResponse
        Dim myWebRequest As WebRequest

        Try
            myWebRequest = WebRequest.Create(url)


            ' Credentials are attached only when both user and password are non-empty. The domain
            ' is used only together with them, so a domain alone is ignored and the request is
            ' sent without credentials.
            If Not user = "" And Not pass = "" And Not domain = "" Then
                myWebRequest.Credentials = New NetworkCredential(user, pass, domain)
            ElseIf Not user = "" And Not pass = "" Then
                myWebRequest.Credentials = New NetworkCredential(user, pass)
            End If

            myWebResponse = myWebRequest.GetResponse()

            ' The response is closed once read, which frees its connection for the next request.
            Using myWebResponse
                myStreamReader = New StreamReader(myWebResponse.GetResponseStream(), Encoding.GetEncoding("shift-jis"))
                Return myStreamReader.ReadToEnd
            End Using
        Catch ex As Exception
            Return "error"
        End Try
    End Function
End Class
