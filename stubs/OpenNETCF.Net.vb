' STAND-IN for OpenNETCF.Net's Windows share mapping, which needs the handheld's network stack.
' A "share" here is a local folder: MapDrive links it as Network\<local name> under the working
' directory, which is where the program's "Network\REM\..." paths land under Mono.
Imports System.ComponentModel
Imports System.IO
Imports Mono.Unix

Namespace OpenNETCF.Net

    Public Class NetworkResource
        Public LocalName As String
        Public RemoteName As String
    End Class

    Public Class Network

        Private Const m_strRoot As String = "Network"

        Private Shared Function LocalPath(ByVal strLocalName As String) As String
            Return Path.Combine(Path.GetFullPath(m_strRoot), strLocalName)
        End Function

        Private Shared Function IsMapped(ByVal strLocalName As String) As Boolean
            Dim info As New UnixSymbolicLinkInfo(LocalPath(strLocalName))
            Return info.Exists AndAlso info.IsSymbolicLink
        End Function

        ''' <summary>
        ''' The user name and password are not checked: a local folder has no account.
        ''' </summary>
        Public Shared Sub MapDrive(ByVal hwnd As IntPtr, ByVal strRemoteName As String, ByVal strLocalName As String, ByVal strUsername As String, ByVal strPassword As String)
            Dim strRemote As String = strRemoteName.Replace("\"c, "/"c)
            If String.IsNullOrEmpty(strRemote) OrElse Not Directory.Exists(strRemote) Then
                Throw New Win32Exception(67, "The network name cannot be found: " & strRemoteName)
            End If
            If IsMapped(strLocalName) OrElse Directory.Exists(LocalPath(strLocalName)) Then
                Throw New Win32Exception(85, "The local device name is already in use: " & strLocalName)
            End If
            Directory.CreateDirectory(Path.GetFullPath(m_strRoot))
            Dim target As New UnixDirectoryInfo(Path.GetFullPath(strRemote))
            target.CreateSymbolicLink(LocalPath(strLocalName))
        End Sub

        Public Shared Sub Disconnect(ByVal strLocalName As String, ByVal blnForce As Boolean)
            If Not IsMapped(strLocalName) Then
                Throw New Win32Exception(2250, "This network connection does not exist: " & strLocalName)
            End If
            Dim info As New UnixSymbolicLinkInfo(LocalPath(strLocalName))
            info.Delete()
        End Sub

        Public Shared Function GetRemoteName(ByVal strLocalName As String) As String
            If Not IsMapped(strLocalName) Then
                Throw New Win32Exception(2250, "This network connection does not exist: " & strLocalName)
            End If
            Return New UnixSymbolicLinkInfo(LocalPath(strLocalName)).ContentsPath
        End Function

        Public Shared Function GetConnectedResources() As NetworkResource()
            Dim lst As New List(Of NetworkResource)
            If Directory.Exists(m_strRoot) Then
                For Each strEntry As String In Directory.GetFileSystemEntries(Path.GetFullPath(m_strRoot))
                    Dim strName As String = Path.GetFileName(strEntry)
                    If IsMapped(strName) Then
                        lst.Add(New NetworkResource With {.LocalName = strName, .RemoteName = GetRemoteName(strName)})
                    End If
                Next
            End If
            Return lst.ToArray()
        End Function

    End Class

End Namespace
