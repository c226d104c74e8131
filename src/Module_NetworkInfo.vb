' Finds the machine's public IP address by asking a series of public web services in turn and
' returning the first non-empty reply. Each request goes through a WebClient subclass whose
' requests time out after one second. Any failure becomes an empty string, so the next service is
' tried.
Option Explicit On

Module Module_NetworkInfo

    Private Class MyWebClient
        Inherits System.Net.WebClient
        Protected Overrides Function GetWebRequest(ByVal uri As Uri) As System.Net.WebRequest
            Dim ret As System.Net.WebRequest = MyBase.GetWebRequest(uri)
            ' Timeout caps the synchronous wait for each response at 1000 ms, so an unresponsive
            ' service costs about a second before the next one is tried.
            ret.Timeout = 1000 'ms
            Return ret
        End Function
    End Class

    Private Function GetPublicIP_WithTimeout(url As String) As String
        Dim result As String = ""

        ' Any exception leaves result empty, which GetPublicIP reads as that service failing.
        Try
            result = New MyWebClient().DownloadString(url)

        Catch
        End Try
        Return result

    End Function


    ' -----------------------------------------------------------------------------------------------------------------
    '    GET PUBLIC IP
    '-----------------------------------------------------------------------------------------------------------------
    Friend Function GetPublicIP() As String

        Dim result As String = ""

        ' Replies are returned exactly as downloaded, with no trimming. The last service's result
        ' is returned even when empty, so an empty string means every service failed.
        result = GetPublicIP_WithTimeout("https://ipinfo.io/ip")

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://ifconfig.me/ip")    ' <- this will return JUST  IP number only

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://icanhazip.com") 'ok

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://ident.me") 'ok

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://smart-ip.net/myip")

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://api.my-ip.io/ip")

        If Not result = "" Then
            Return result
        End If

        result = GetPublicIP_WithTimeout("https://api.my-ip.io/ip.txt") 'try this url as last chance

        Return result

    End Function

End Module
