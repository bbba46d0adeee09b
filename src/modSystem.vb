Imports System.IO
Imports Mono.Unix

''' <summary>
''' Rights of the data folders, the user's privileges and the start checks of frmHaupt, answered
''' from what this system offers: the file permissions and the user and group ids.
''' </summary>
Module modSystem

    Public Structure AccessRightsDetail
        Dim bolFullControl As Boolean
        Dim bolWrite As Boolean
    End Structure

    ''' <summary>
    ''' Gives every user full rights on a folder that the program created. The program builds paths
    ''' with backslashes, which MONO_IOMAP maps for System.IO only, so they are turned here.
    ''' </summary>
    Public Sub SetAccountRights(ByVal strPfad As String)
        Dim info As UnixFileSystemInfo = UnixFileSystemInfo.GetFileSystemEntry(strPfad.Replace("\"c, "/"c))
        info.FileAccessPermissions = FileAccessPermissions.AllPermissions
    End Sub

    ''' <summary>
    ''' The rights that the permissions of a folder or file give the current user: its owner's, its
    ''' group's or everybody's.
    ''' </summary>
    Public Function CheckAccountRights(ByVal strPfad As String) As AccessRightsDetail
        Dim aktDetail As New AccessRightsDetail
        Dim info As UnixFileSystemInfo = UnixFileSystemInfo.GetFileSystemEntry(strPfad.Replace("\"c, "/"c))
        If Not info.Exists Then Return aktDetail
        Dim rechte As FileAccessPermissions = info.FileAccessPermissions
        Dim alle As FileAccessPermissions
        If info.OwnerUserId = Native.Syscall.getuid() Then
            rechte = rechte And FileAccessPermissions.UserReadWriteExecute
            alle = FileAccessPermissions.UserReadWriteExecute
            aktDetail.bolWrite = (rechte And FileAccessPermissions.UserWrite) <> 0
        ElseIf UnixUserInfo.GetRealUser().GroupId = info.OwnerGroupId Then
            rechte = rechte And FileAccessPermissions.GroupReadWriteExecute
            alle = FileAccessPermissions.GroupReadWriteExecute
            aktDetail.bolWrite = (rechte And FileAccessPermissions.GroupWrite) <> 0
        Else
            rechte = rechte And FileAccessPermissions.OtherReadWriteExecute
            alle = FileAccessPermissions.OtherReadWriteExecute
            aktDetail.bolWrite = (rechte And FileAccessPermissions.OtherWrite) <> 0
        End If
        aktDetail.bolFullControl = (rechte = alle)
        Return aktDetail
    End Function

    ''' <summary>
    ''' Whether another instance of this program runs.
    ''' </summary>
    Public Function MehrfachStart() As Boolean
        Dim aktProcess As Process = Process.GetCurrentProcess()
        Return Process.GetProcessesByName(aktProcess.ProcessName).Any(Function(p) p.Id <> aktProcess.Id)
    End Function

    ''' <summary>
    ''' Whether this is a server operating system (Windows records its installation type).
    ''' </summary>
    Public Function GetOSISServer() As Boolean
        Dim strTyp As Object = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion", "InstallationType", "")
        Return String.Equals(CStr(If(strTyp, "")), "Server", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Opens a file or web address with the program the desktop assigns to it: on Unix through
    ''' xdg-open (Mono's Process.Start cannot), elsewhere through Process.Start.
    ''' </summary>
    Public Sub DateiOeffnen(ByVal strPfad As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start(New ProcessStartInfo("xdg-open", """" & strPfad & """") With {.UseShellExecute = False})
        Else
            Process.Start(strPfad)
        End If
    End Sub

End Module

''' <summary>
''' The privileges of the user who runs the program.
''' </summary>
Public Class clsCheckUserPrivileges

    Public Property InAdminGroup As Boolean
    Public Property RunAsAdmin As Boolean
    Public Property IsElevated As Boolean
    Public Property IntegrityLevel As Boolean

    Public Sub CheckUserPrivileges()
        Dim user As UnixUserInfo = UnixUserInfo.GetRealUser()
        RunAsAdmin = (user.UserId = 0)
        IsElevated = (Native.Syscall.geteuid() = 0)
        IntegrityLevel = IsElevated
        InAdminGroup = RunAsAdmin OrElse UnixGroupInfo.GetLocalGroups().Any(Function(g) (g.GroupName = "sudo" OrElse g.GroupName = "wheel") _
                                                                              AndAlso g.GetMemberNames().Contains(user.UserName))
    End Sub

End Class
