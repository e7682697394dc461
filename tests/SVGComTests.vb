' Starts the device stand-in, which links its line as COM1 in the working directory, where the
' form opens its port.
Public Class Device
    Implements IDisposable

    ''' <summary>
    ''' Runs the script through bash, from a path four folders above the build output. Standard
    ''' input is redirected so tests can write the lines the port will read.
    ''' </summary>
    Public ReadOnly Line As Process = Process.Start(New ProcessStartInfo("bash", Path.Combine(AppContext.BaseDirectory, "../../../../stubs/svgdevice.sh")) With {.UseShellExecute = False, .RedirectStandardInput = True})

    Public Sub New()
        ' Polls every 50 ms for up to 10 seconds until COM1 exists, then returns either way.
        Dim t = Date.Now.AddSeconds(10)
        Do Until File.Exists("COM1") OrElse Date.Now > t
            Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Line.StandardInput.Close()
        Line.WaitForExit(5000)
    End Sub
End Class

''' <summary>
''' xUnit builds one Device for the whole class and passes it to each test instance.
''' </summary>
Public Class SVGComTests
    Implements IClassFixture(Of Device)

    Private ReadOnly Dev As Device

    Public Sub New(ByVal dev As Device)
        Me.Dev = dev
        ' xUnit makes a new instance for each test, so this clears the shared ring and its
        ' counters before each one.
        Array.Clear(GrDt, 0, GrDt.Length)
        GrMax = 0
        GrPoint = 0
    End Sub

    ' A new main form, loaded as the program loads it.
    Private Shared Function Loaded() As SVGCom
        ' Disposing the default instance makes My.Forms build a new form on the next access, so
        ' Show runs Load again.
        SVGLog_Net.My.MyProject.Forms.SVGCom.Dispose()
        Dim f = SVGLog_Net.My.MyProject.Forms.SVGCom
        f.Show()
        Return f
    End Function

    Private Shared Function Shows(ByVal img As Image, ByVal x As Integer, ByVal y As Integer, ByVal c As Color) As Boolean
        ' Compares ARGB values. Color.Empty gives 0, which matches pixels never drawn on a new
        ' bitmap.
        Return CType(img, Bitmap).GetPixel(x, y).ToArgb() = c.ToArgb()
    End Function

    ' True where the top row of the scale shows these labels, drawn as DrawScale draws them.
    Private Shared Function TopRow(ByVal f As SVGCom, ByVal piezo As String, ByVal speed As String) As Boolean
        ' Draws the expected labels with the form's font at the same points, then compares the
        ' result pixel by pixel with Picture2's top 30 rows.
        Dim b As New Bitmap(f.Picture2.Width, 30)
        Using g = Graphics.FromImage(b)
            g.DrawString(piezo, f.Text1.Font, Brushes.Black, 2, 1)
            g.DrawString(speed, f.Text1.Font, Brushes.Green, 40, 1)
        End Using
        For x = 0 To b.Width - 1
            For y = 0 To 29
                If b.GetPixel(x, y) <> CType(f.Picture2.Image, Bitmap).GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub LoadDrawsScaleGridLegendAndCalibration()
        Dim f = Loaded()
        Assert.True(TopRow(f, "7350", "600"))
        Assert.True(Shows(f.Picture1.BackgroundImage, 350, 180, Color.Gray))
        Assert.Equal(Color.Blue.ToArgb(), f.Label1(0).ForeColor.ToArgb())
        Assert.Equal(Color.Magenta.ToArgb(), f._Label1_7.ForeColor.ToArgb())
        Assert.Equal(New Single() {7350, 0.2, 600, 0.3, 7350, 0.2}, New Single() {YB(0, 0), YB(0, 1), YB(3, 0), YB(3, 1), YB(4, 0), YB(4, 1)})
    End Sub

    <Fact>
    Public Sub ScrollBarsSetTheirRangeAndRedraw()
        Dim f = Loaded()
        f.VScrollBar1.Value = 2
        f.VScrollBar2.Value = 3
        ' Setting each Value raises ValueChanged, so the scale has already been redrawn here.
        Assert.True(TopRow(f, "6650", "150"))
        Assert.Equal(New Single() {6650, 0.6, 150, 1.2}, New Single() {YB(0, 0), YB(0, 1), YB(1, 0), YB(1, 1)})
        Assert.NotNull(f.Picture1.Image)
    End Sub

    <Fact>
    Public Sub GrPrRightAlignsThenReadsTheRingFromGrPoint()
        Dim f = Loaded()
        GrMax = 2
        GrDt(0, 0) = 7200
        GrDt(0, 1) = 6900
        GrPr()
        ' Two samples sit at the right edge: slot 0 at x 699 and slot 1 at x 700. The rows fit
        ' (7350 − value) × 0.2, so 7200 gives 30 and 6900 gives 90.
        Assert.True(Shows(f.Picture1.Image, 699, 30, Color.Blue))
        Assert.True(Shows(f.Picture1.Image, 700, 90, Color.Blue))
        Assert.All(Enumerable.Range(0, 301), Sub(y) Assert.True(Shows(f.Picture1.Image, 350, y, Color.Empty)))
        GrMax = 701
        GrPoint = 5
        GrDt(0, 5) = 7200
        GrDt(0, 0) = 6900
        GrPr()
        ' With the ring full, the oldest sample (slot 5) is drawn at x 0. Slots 5 to 700 fill x 0
        ' to 695, so slot 0 lands at x 696.
        Assert.True(Shows(f.Picture1.Image, 0, 30, Color.Blue))
        Assert.True(Shows(f.Picture1.Image, 696, 90, Color.Blue))
    End Sub

    <Fact>
    Public Sub Check1AddsChannel4()
        Dim f = Loaded()
        GrMax = 2
        GrDt(4, 0) = 7200
        GrDt(4, 1) = 7200
        ' Changing Checked raises CheckedChanged and redraws, which adds or removes channel 4.
        f.Check1.Checked = True
        Assert.True(Shows(f.Picture1.Image, 700, 30, Color.Magenta))
        f.Check1.Checked = False
        Assert.False(Shows(f.Picture1.Image, 700, 30, Color.Magenta))
    End Sub

    <Fact>
    Public Sub AutoGraphicsMakesABlankImageWhereThereIsNone()
        Dim p As New PictureBox With {.Size = New Size(40, 30)}
        Assert.NotNull(AutoGraphics(p))
        Assert.Equal(p.ClientSize, p.Image.Size)
        Dim img = p.Image
        AutoGraphics(p)
        Assert.Same(img, p.Image)
    End Sub

    <Fact>
    Public Sub SamplesFromTheLineFillTheRingAndShortLinesAreSkipped()
        Loaded()
        ' This line has only two fields, so it is skipped.
        Dev.Line.StandardInput.WriteLine("1,2")
        ' Sends 703 samples. k = 701 and 702 overwrite slots 0 and 1, and slot 2 keeps k = 2.
        ' GrPoint ends at 703 mod 701 = 2 and GrMax at 701.
        For k = 0 To 702
            Dev.Line.StandardInput.WriteLine(k & "," & (k + 1) & ",0,0,0")
        Next
        Dev.Line.StandardInput.Flush()
        Dim t = Date.Now.AddSeconds(30)
        Do Until (GrMax = 701 AndAlso GrPoint = 2) OrElse Date.Now > t
            ' Pumps messages so Timer1 ticks can run on this thread.
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.Equal(New Integer() {701, 2, 701, 702, 2, 703}, New Integer() {GrMax, GrPoint, GrDt(0, 0), GrDt(0, 1), GrDt(0, 2), GrDt(1, 1)})
    End Sub
End Class
