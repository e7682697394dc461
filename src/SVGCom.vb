''' <summary>
''' Shows a live graph of five-channel samples read from the serial port. Load builds the legend
''' array, draws the scale and opens the port, and enables Timer1 only if the open succeeds. Each
''' tick stores complete lines in the 701-slot ring GrDt at GrPoint, then GrPr redraws. The scroll
''' bars also redraw, calling DrawScale before GrPr, and Check1 redraws through GrPr.
''' </summary>
Public Class SVGCom
    ' The legend labels of channels 0 to 3, which DrawScale colours.
    Public Label1() As Label

    Private Sub SVGCom_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Label1 = New Label() {_Label1_0, _Label1_1, _Label1_2, _Label1_3}
        DrawScale()
        Try
            SerialPort1.Open()
            Timer1.Enabled = True
        Catch ex As Exception
            MsgBox(SerialPort1.PortName & ": " & ex.Message)
        End Try
    End Sub

    Private Sub VScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VScrollBar1.ValueChanged, VScrollBar2.ValueChanged
        DrawScale()
        GrPr()
    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Check1.CheckedChanged
        GrPr()
    End Sub

    ' One line is one sample: channels 0 to 4, comma-separated.
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim c As Integer
        Dim v() As String
        Do While SerialPort1.BytesToRead > 0
            v = Split(SerialPort1.ReadLine(), ",")
            ' Lines with fewer than five fields are skipped, and fields after the fifth are
            ' ignored.
            If UBound(v) >= 4 Then
                For c = 0 To 4
                    GrDt(c, GrPoint) = CInt(v(c))
                Next
                ' The write index wraps, so 700 becomes 0. GrMax stops at 701 once every slot has
                ' been written.
                GrPoint = (GrPoint + 1) Mod 701
                If GrMax < 701 Then GrMax = GrMax + 1
            End If
        Loop
        GrPr()
    End Sub
End Class
