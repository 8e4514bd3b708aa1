Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The key of this machine and the serial that belongs to a key.
''' </summary>
Public Class Registration

    ''' <summary>
    ''' Built from the first network adapter's hardware address, else the machine name, so it is the
    ''' same at every start on the same machine.
    ''' </summary>
    Public Function GetUniqueMagicKey() As String
        Dim strIdentity As String = Environment.MachineName
        For Each objAdapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim strAddress As String = objAdapter.GetPhysicalAddress().ToString()
            If objAdapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso strAddress.Trim("0"c) <> "" Then
                strIdentity = strAddress
                Exit For
            End If
        Next
        Return Digest(strIdentity).Substring(0, 16)
    End Function

    Public Function CalculateSerial(ByVal a_strFirst As String, ByVal a_strSecond As String) As String
        Dim strDigest As String = Digest(a_strFirst & "|" & StrReverse(a_strSecond))
        Return String.Join("-", strDigest.Substring(0, 5), strDigest.Substring(5, 5), strDigest.Substring(10, 5), strDigest.Substring(15, 5))
    End Function

    Private Function Digest(ByVal a_strText As String) As String
        Using objSha As SHA256 = SHA256.Create()
            Return BitConverter.ToString(objSha.ComputeHash(Encoding.UTF8.GetBytes(a_strText))).Replace("-", "")
        End Using
    End Function
End Class
