Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Starts the controller stand-in (stubs/ControllerStandIn, built with the tests) for one test and
''' stops it on Dispose. They meet in a fresh folder under the temp folder: the stand-in makes its
''' COM3 link there, and while the helper lives the test process works in that folder
''' (Environment.CurrentDirectory), so the WMI stand-in lists COM3 and the serial stand-in opens it,
''' as when the program and the stand-in are started from the same folder.
''' </summary>
Public Class ControllerStandIn
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "mr440au-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mProcess As Process
    Private ReadOnly mOldDir As String = Environment.CurrentDirectory

    Public Sub New(Optional port As String = "COM3")
        Dim bin = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim config = Path.GetFileName(Path.GetDirectoryName(bin))
        Dim root = bin
        While Not Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root)
        End While
        Dim exe = Path.Combine(root, "stubs", "ControllerStandIn", "bin", config, "net48", "ControllerStandIn.exe")
        Directory.CreateDirectory(Folder)
        mProcess = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port) With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True})
        If mProcess.StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException("The controller stand-in did not start: " & exe)
        Environment.CurrentDirectory = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = mOldDir
        mProcess.Kill()
        mProcess.WaitForExit()
        ' socat sees the stand-in end, removes the link and stops.
        Dim sw = Stopwatch.StartNew()
        While Directory.GetFiles(Folder).Length > 0 AndAlso sw.ElapsedMilliseconds < 3000
            Threading.Thread.Sleep(20)
        End While
        Directory.Delete(Folder, True)
    End Sub
End Class
