Imports System
Imports System.IO
Imports System.Net

''' <summary>
''' Checks for an internet connection and fetches web content through System.Net and the
''' My.Computer.Network helper. CheckInternet maintains the shared interConnIs flag, and the two
''' page readers return a URL's body as text. GetVersionInfo records the response length in
''' DownloadFileSize and returns the body only when asked for it. GetDownloadFile saves a URL to a
''' local file and sets the shared WorkFlag and ErrorFlag.
''' </summary>
Module ModHttpDownload
   Private Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA" _
                            (ByVal sAgent As String, _
                             ByVal lAccessType As Integer, _
                             ByVal sProxyName As String, _
                             ByVal sProxyBypass As String, _
                             ByVal lFlags As Integer) As _
                             Integer

   Private Declare Function InternetConnect Lib "wininet.dll" _
                            Alias "InternetConnectA" _
                            (ByVal pub_lngInternetSession As Integer, _
                             ByVal sServerName As String, _
                             ByVal nServerPort As Short, _
                              ByVal sUsername As String, _
                             ByVal sPassword As String, _
                             ByVal lService As Integer, _
                             ByVal lFlags As Integer, _
                             ByVal lContext As Integer) As Integer

   Private Declare Function InternetCloseHandle Lib "wininet.dll" (ByVal hInet As Integer) As Short
   Public DownloadFileSize As Long

   Const INTERNET_OPEN_TYPE_PRECONFIG As Short = 0
   Const INTERNET_DEFAULT_HTTP_PORT As Short = 80
   Const INTERNET_SERVICE_HTTP As Short = 3


    ''' <summary>
    ''' interConnIs is set True first and cleared only if the request or response throws, so any
    ''' failure, timeout or error status reads as offline.
    ''' </summary>
    Public Function CheckInternet() As Boolean
        Try
            interConnIs = True
            Dim myHttpWebRequest As HttpWebRequest = CType(WebRequest.Create("http://www.google.com"), HttpWebRequest)

            Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            myHttpWebResponse.Close()
            Return True
        Catch ex As Exception
            interConnIs = False
            CheckInternet = False
        End Try
    End Function
   ''' <summary>
   ''' Reads the response stream of an HTTP request as text; errors are not caught here, so they
   ''' reach the caller.
   ''' </summary>
   Public Function getHTMLSource1(ByVal url As String) As String
      Dim page As String = ""
      Dim myHttpWebRequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
      Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)

      Dim sd As StreamReader
      sd = New StreamReader(myHttpWebResponse.GetResponseStream())
      page = sd.ReadToEnd
      sd.Close()

      Return page
   End Function
   ''' <summary>
   ''' Same result as getHTMLSource1, read through WebClient.OpenRead.
   ''' </summary>
   Public Function getHTMLSource2(ByVal url As String) As String
      Dim page As String = ""


      Dim rd As StreamReader
      Dim wc As New WebClient
      rd = New StreamReader(wc.OpenRead(url))
      page = rd.ReadToEnd
      rd.Close()

      Return page
   End Function

   Public Function GetVersionInfo(ByVal url As String, ByVal DownFlag As Boolean, Optional ByVal iCheck As Boolean = True) As String
      Try

         DownloadFileSize = 0
         Dim page As String = ""
         Dim request As System.Net.WebRequest
         Dim response As System.Net.WebResponse

         request = WebRequest.Create(url)
         response = request.GetResponse()
         ' Length is stored before the body is read, so a call with DownFlag False still sets
         ' DownloadFileSize and returns an empty string.
         DownloadFileSize = response.ContentLength
         If DownFlag = True Then
            Dim reader As StreamReader
            reader = New StreamReader(response.GetResponseStream())
            page = reader.ReadToEnd
            reader.Close()
         End If
         response.Close()

         Return page
      Catch ex As System.Exception
         ' Errors give an empty string; a message box is shown only when iCheck is True.
         If iCheck = True Then System.Windows.Forms.MessageBox.Show(ex.Message)
         Return ""

      End Try
   End Function


   Public Function GetDownloadFile(ByVal url As String, ByVal LocDownloadFile As String) As Boolean
      Try
         ErrorFlag = False
         WorkFlag = True
         ' Mono's runtime can't build the progress dialog (it throws), so it is shown on .NET only.
         My.Computer.Network.DownloadFile(url, LocDownloadFile, "", "", Type.GetType("Mono.Runtime") Is Nothing, 10000, True)
         ' A call that does not throw returns True only when the saved file is longer than one
         ' byte; otherwise it ends without a Return and gives False.
         If My.Computer.FileSystem.GetFileInfo(LocDownloadFile).Length > 1 Then
            Return True
         End If
      Catch ex As System.Exception
         WorkFlag = False
         ErrorFlag = True
         System.Windows.Forms.MessageBox.Show(ex.Message)
         Return False
      End Try

   End Function


End Module
