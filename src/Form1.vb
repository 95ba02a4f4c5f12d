Option Compare Text

Public Class Form1
    Dim dataAry(600000, 7) As Long
    Dim dataNo As Long
    Dim dataRow As Integer
    Dim Mave() As Double

    Delegate Sub DataDelegate(ByVal sdata As String)

    Private Sub PrintData(sdata As String)

        Dim i As Integer

        Timer1.Interval = 1
        Timer1.Enabled = True


        ' TextBox2 still shows the count from before this line.
        ListBox1.Items.Add(sdata & ":" & TextBox2.Text)

        Dim fields() As String = Split(sdata, ",")

        ReDim Mave(7)

        If fields.Length = 7 Then

            ' Counting up before storing leaves row 0 unused, so data fills rows 1 to dataRow.
            dataNo += 1
            dataRow += 1
            If dataRow > UBound(dataAry, 1) Then
                ' Full: the last nine rows (eight values each) move to rows 1 to 9, and this one is stored as row 10.
                Array.Copy(dataAry, (dataRow - 9) * 8, dataAry, 8, 9 * 8)
                dataRow = 10
            End If
            For i = 0 To fields.Length - 1
                dataAry(dataRow, i) = CInt(fields(i))
                TextBox2.Text = dataNo
                TextBox3.Text = fields.Length
                TextBox4.Text = fields(0)
                TextBox5.Text = fields(1)
                TextBox6.Text = fields(2)
                TextBox7.Text = fields(3)
                TextBox8.Text = fields(4)
                TextBox9.Text = fields(5)
                TextBox10.Text = fields(6)
                ' Past 100 rows, the ten-row window lies wholly inside filled rows.
                If dataNo > 100 Then
                    Mave = MovAve(dataAry, 7, 10, dataRow)
                End If
            Next
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            SerialPort1.PortName = TextBox1.Text
            SerialPort1.Open()
        Catch ex As Exception
            ListBox1.Items.Add(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If (SerialPort1.IsOpen) Then
            SerialPort1.Close()
        End If

    End Sub

    Private Sub SerialPort1_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Dim rd As String = " "
        '受信データ
        Try
            rd = SerialPort1.ReadLine
        Catch ex As Exception
            rd = ex.Message
        End Try
        '呼び出し
        Dim dd As New DataDelegate(AddressOf PrintData)
        ' Serial events run on a worker thread, so the line, or a read error's message, is passed
        ' to the UI thread before any control is touched; without waiting, as STOP waits for this handler.
        BeginInvoke(dd, rd)

    End Sub
End Class
