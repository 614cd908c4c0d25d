''' <summary>
''' The main window. It holds one ComPort and hands each of its public calls to a button, and each
''' result is appended to the log.
''' </summary>
Public Class frmERcomms
    ''' <summary>
    ''' Friend scope lets the test class call ClosePort on this port directly and reopen it through
    ''' btnOpen.
    ''' </summary>
    Friend objComPort As New ComPort

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        ' A bad baud rate reaches OpenPort as 0, which SerialPort refuses with ComPort's message box.
        If objComPort.OpenPort(txtPortName.Text, CInt(Val(txtBaudRate.Text))) Then
            AppendLog("Port " & txtPortName.Text & " is open")
        Else
            AppendLog("Port " & txtPortName.Text & " is not open")
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        ' Tokens are split on spaces, with empty entries dropped so repeated spaces are harmless,
        ' and each token is parsed as base 16, so "10 02 31" becomes &H10, &H02, &H31; a token
        ' such as "1G" or "100" throws here, before anything is sent.
        Dim strHex() As String = txtData.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim bytSendData() As Byte = Array.ConvertAll(strHex, Function(s) Convert.ToByte(s, 16))

        objComPort.SendSerialData(bytSendData, bytSendData.Length)
        AppendLog("Sent " & ToHex(bytSendData, bytSendData.Length))
    End Sub

    Private Sub btnReceive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReceive.Click
        ' ReceiveSerialData fills the buffer and sets intBufferLength to the number of valid
        ' bytes, so ToHex logs only those bytes and not the whole MAX_DATA buffer.
        Dim RX_BUFFER(MAX_DATA - 1) As Byte
        Dim intBufferLength As Integer
        Dim bytResult As Byte = objComPort.ReceiveSerialData(RX_BUFFER, intBufferLength, 3)

        ' The received bytes are logged only on ACK; every other result is logged by name alone.
        If bytResult = ACK Then
            AppendLog("Receive: ACK " & ToHex(RX_BUFFER, intBufferLength))
        Else
            AppendLog("Receive: " & ResultName(bytResult))
        End If
    End Sub

    Private Sub btnWaitACK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWaitACK.Click
        AppendLog("Wait ACK: " & ResultName(objComPort.WaitReceiveACK(3)))
    End Sub

    Private Sub btnSendACK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendACK.Click
        objComPort.SendACK()
        AppendLog("Sent ACK")
    End Sub

    Private Sub btnSendNAK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendNAK.Click
        objComPort.SendNAK()
        AppendLog("Sent NAK")
    End Sub

    Private Sub frmERcomms_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form also closes the port, which is how the tests' Dispose releases the
        ' line.
        objComPort.ClosePort()
    End Sub

    ''' <summary>
    ''' Any unnamed code falls to Hex, which has no leading zero, so 5 is shown as "5".
    ''' </summary>
    Private Function ResultName(ByVal bytResult As Byte) As String
        Select Case bytResult
            Case ACK : Return "ACK"
            Case NAK : Return "NAK"
            Case TIMEOUT_NAK : Return "TIMEOUT_NAK"
            Case Else : Return Hex(bytResult)
        End Select
    End Function

    Private Function ToHex(ByVal bytData() As Byte, ByVal intCount As Integer) As String
        ' BitConverter gives "02-31", which becomes "02 31"; a count of 0 gives an empty string.
        Return BitConverter.ToString(bytData, 0, intCount).Replace("-", " ")
    End Function

    Private Sub AppendLog(ByVal strText As String)
        txtLog.AppendText(strText & Environment.NewLine)
    End Sub
End Class
