Imports System.IO

''' <summary>
''' Each test runs one job through the main window as a user would, on its own socat pty pair, and
''' plays the register at the far end of the line.
''' </summary>
Public Class frmERcommsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own directory and its own
    ''' pty pair.
    ''' </summary>
    Private ReadOnly strLine As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly objSocat As Process
    Private ReadOnly objRegister As FileStream
    Private ReadOnly frm As New frmERcomms

    Public Sub New()
        Directory.CreateDirectory(strLine)
        ' The ercomms link is the form's end and the register link is the test's end; raw and
        ' echo=0 pass the bytes through unaltered and do not echo them back.
        objSocat = Process.Start("socat", "pty,raw,echo=0,link=" & strLine & "/ercomms pty,raw,echo=0,link=" & strLine & "/register")
        ' This waits at most 50 × 100 ms = 5 s for socat to create the link; if the link is still
        ' missing, the open below throws.
        For i As Integer = 1 To 50
            If File.Exists(strLine & "/register") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' A buffer size of 1 sends writes straight to the pty instead of holding them in the
        ' FileStream.
        objRegister = New FileStream(strLine & "/register", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        frm.Show()
        frm.txtPortName.Text = strLine & "/ercomms"
        ' Opening through the button puts exactly one line in the log, which Open_OpensTheLine
        ' checks and AssertLastLog relies on.
        frm.btnOpen.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form closes first so its port is released before the register end and socat go away.
        frm.Close()
        objRegister.Close()
        objSocat.Kill()
        objSocat.WaitForExit()
        Directory.Delete(strLine, True)
    End Sub

    Private Sub RegisterWrites(ByVal strHex As String)
        Dim bytData() As Byte = Array.ConvertAll(strHex.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries), Function(s) Convert.ToByte(s, 16))
        objRegister.Write(bytData, 0, bytData.Length)
        objRegister.Flush()
    End Sub

    ' Everything the program has sent so far, as one read of the register's end gives it.
    Private Function RegisterReads() As String
        Dim bytData(255) As Byte
        Dim objRead = objRegister.ReadAsync(bytData, 0, bytData.Length)
        Assert.True(objRead.Wait(5000), "nothing reached the register")
        ' Result is the count that one read returned, so only those bytes are compared.
        Return BitConverter.ToString(bytData, 0, objRead.Result).Replace("-", " ")
    End Function

    Private Sub AssertLastLog(ByVal strExpected As String)
        ' The leading newline makes this match a whole log line rather than a suffix of one.
        Assert.EndsWith(Environment.NewLine & strExpected & Environment.NewLine, frm.txtLog.Text)
    End Sub

    <Fact>
    Public Sub Open_OpensTheLine()
        Assert.Equal("Port " & strLine & "/ercomms is open" & Environment.NewLine, frm.txtLog.Text)
    End Sub

    <Fact>
    Public Sub Send_DeliversExactlyTheTypedBytes()
        frm.txtData.Text = "10 02 31 32 10 03 00"
        frm.btnSend.PerformClick()
        Assert.Equal("10 02 31 32 10 03 00", RegisterReads())
    End Sub

    <Theory>
    <InlineData("02 31 10 03 00", "Receive: ACK 02 31 10 03 00")>
    <InlineData("10 15", "Receive: NAK")>
    <InlineData("", "Receive: TIMEOUT_NAK")>
    Public Sub Receive_NamesTheResultOfTheRegistersReply(ByVal strRegister As String, ByVal strLog As String)
        ' An empty string writes zero bytes, so the register stays silent.
        RegisterWrites(strRegister)
        frm.btnReceive.PerformClick()
        AssertLastLog(strLog)
    End Sub

    <Fact>
    Public Sub Receive_StillGetsTheReplyAfterClosePortAndOpenAgain()
        ' The register writes only after the reopen, so the reply must reach the new port.
        frm.objComPort.ClosePort()
        frm.btnOpen.PerformClick()
        RegisterWrites("02 31 10 03 00")
        frm.btnReceive.PerformClick()
        AssertLastLog("Receive: ACK 02 31 10 03 00")
    End Sub

    <Theory>
    <InlineData("10 06", "Wait ACK: ACK")>
    <InlineData("10 06 31", "Wait ACK: ACK")>
    <InlineData("10 15", "Wait ACK: NAK")>
    <InlineData("", "Wait ACK: NAK")>
    Public Sub WaitACK_NamesTheRegistersHandshake(ByVal strRegister As String, ByVal strLog As String)
        ' Unlike Receive, silence is logged as NAK, and a byte after 10 06 does not change the ACK
        ' result.
        RegisterWrites(strRegister)
        frm.btnWaitACK.PerformClick()
        AssertLastLog(strLog)
    End Sub

    <Theory>
    <InlineData("btnSendACK", "10 06")>
    <InlineData("btnSendNAK", "10 15")>
    Public Sub SendACKAndNAK_DeliverTheHandshake(ByVal strButton As String, ByVal strExpected As String)
        ' Controls looks the button up by its Name among the form's top-level controls.
        CType(frm.Controls(strButton), Button).PerformClick()
        Assert.Equal(strExpected, RegisterReads())
    End Sub
End Class
