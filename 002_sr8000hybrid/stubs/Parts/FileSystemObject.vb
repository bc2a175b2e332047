' Stand-in for the scripting runtime's file system object, which can't be had here (no COM): just
' GetDriveName and GetDrive with IsReady and SerialNumber, as the licence code calls them. On Linux
' a "drive" is the mount that holds the path, and its serial number is the filesystem id statfs
' gives for that volume.
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    ' The mount point that holds the path: the longest mount point (fifth field of the kernel's
    ' mount table) the full path lies under.
    Public Function GetDriveName(ByVal path As String) As String
        Dim tam As String = IO.Path.GetFullPath(path)
        Dim sonuc As String = ""
        For Each satir As String In IO.File.ReadAllLines("/proc/self/mountinfo")
            Dim kok As String = satir.Split(" "c)(4).Replace("\040", " ").TrimEnd("/"c) & "/"
            If (tam & "/").StartsWith(kok, StringComparison.Ordinal) AndAlso kok.Length > sonuc.Length Then sonuc = kok
        Next
        Return sonuc
    End Function

    Public Function GetDrive(ByVal name As String) As Drive
        Return New Drive(name)
    End Function

    Public Class Drive
        Private ReadOnly kok As String

        Friend Sub New(ByVal name As String)
            kok = name
        End Sub

        Public ReadOnly Property IsReady As Boolean
            Get
                Return kok <> "" AndAlso IO.Directory.Exists(kok)
            End Get
        End Property

        ' The first word of the volume's filesystem id (f_fsid of a 64-bit Linux struct statfs, at
        ' byte 56; a disk filesystem derives it from its UUID), as a signed 32-bit value.
        Public ReadOnly Property SerialNumber As Integer
            Get
                Dim buf(255) As Byte
                If statfs(kok, buf) <> 0 Then Throw New IO.IOException("statfs failed: " & kok)
                Return BitConverter.ToInt32(buf, 56)
            End Get
        End Property

        Private Declare Function statfs Lib "libc" (ByVal path As String, ByVal buf As Byte()) As Integer
    End Class

End Class
