Imports FendaLia.MyAPI
Imports System.Net
Public Class MyMobileAPI_FIX
    Inherits API

    Protected Overrides Function GetWebRequest(ByVal uri As System.Uri) As System.Net.WebRequest
        ' This setting is process-wide, so it also turns off the 100-Continue handshake for every
        ' later request.
        System.Net.ServicePointManager.Expect100Continue = False

        Dim requestor As HttpWebRequest = DirectCast(MyBase.GetWebRequest(uri), HttpWebRequest)
        ' The connection is closed after each request rather than reused.
        requestor.KeepAlive = False
        Return requestor
    End Function


End Class
