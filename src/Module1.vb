' Draws a scrolling line chart of up to five channels onto two picture boxes on the SVGCom form.
' DrawScale paints the dashed grid and the axis labels and keeps them as Picture1's background. It
' also fills the per-channel offset and scale table YB and the X coordinates in LinXY. GrPr then
' redraws only Picture1's foreground, mapping each GrDt sample to a pixel row through YB, so
' DrawScale must run before the first GrPr.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module1
	
	Sub DrawScale()
		 'グラフ範囲
        Dim i As Integer
        Dim p1 As System.Drawing.Pen
		
        ' The old images are kept and disposed only after the new bitmaps are assigned, so neither
        ' box is left pointing at a disposed bitmap.
        Dim old() As Image = {SVGCom.Picture1.Image, SVGCom.Picture1.BackgroundImage, SVGCom.Picture2.Image}
		SVGCom.Picture1.Image = New System.Drawing.Bitmap( SVGCom.Picture1.Width, SVGCom.Picture1.Height)
		SVGCom.Picture2.Image = New System.Drawing.Bitmap( SVGCom.Picture2.Width,SVGCom.Picture2.Height)

        Dim g1 As Graphics = Graphics.FromImage(SVGCom.Picture1.Image)
        Dim g2 As Graphics = Graphics.FromImage(SVGCom.Picture2.Image)

		
		For i = 0 To 10
            ' Eleven labels 30 px apart; with both scroll bars at 0 the black axis reads 7350 down
            ' to 5850 in steps of 150, and the green axis reads 600 down to -400 in steps of 100.
            g2.DrawString(7350 - SVGCom.VScrollBar1.Value * 350 - i * (150 - SVGCom.VScrollBar1.Value * 50), SVGCom.Text1.Font, Brushes.Black, 2, 1 + i * 30)
            g2.DrawString(600 - SVGCom.VScrollBar2.Value * 150 - i * (100 - SVGCom.VScrollBar2.Value * 25), SVGCom.Text1.Font, Brushes.Green, 40, 1 + i * 30)
		Next 
		
        p1 = New Pen(Color.Gray, 1)
        p1.DashStyle = Drawing2D.DashStyle.Dash

		For i = 1 To 9
            g1.DrawLine(p1, 0, i * 30, 700, i * 30)
		Next 
		
		For i = 1 To 13
            ' Vertical lines every 50 px, labelled from 130 at the first line down to 10 at the
            ' thirteenth.
            g1.DrawLine(p1, i * 50, 0, i * 50, 300)
            g1.DrawString(140 - i * 10, SVGCom.Text1.Font, Brushes.Gray, i * 50 - 10, 290)
		Next 
		
		
        p1.DashStyle = Drawing2D.DashStyle.Solid
        g1.DrawLine(p1, 0, 180, 700, 180)
		
		' The finished grid becomes the background, so GrPr can swap the foreground image without
		' redrawing the grid.
		SVGCom.Picture1.BackgroundImage = SVGCom.Picture1.Image
		SVGCom.Picture1.Image =Nothing
        g1.Dispose()
        g2.Dispose()
        p1.Dispose()
        For Each img As Image In old
            If Not img Is Nothing Then img.Dispose()
        Next
		
		' X positions are set only here; GrPr writes just the Y of each point.
		For i = 0 To 700
			 LinXY(i).X = i
		Next 
		
		
		For i = 0 To 3
            SVGCom.Label1(i).ForeColor = ColorTranslator.FromOle(QBColor(9 + i))
		Next 
        ' After the loop i is 4, so this label gets the fifth channel colour, QBColor(13).
        SVGCom._Label1_7.ForeColor = ColorTranslator.FromOle(QBColor(9 + i))
		
		
        '==================================================================================================================
        '												キャリブレーション値をセット
        '==================================================================================================================
		YB(0, 0) = 7350 - SVGCom.VScrollBar1.Value * 350 'ピエゾ用YBaise
		' The scale is pixels per data unit, 30 px per label step: with the bar at 0, a value of
		' 7200 maps to (7350 - 7200) * 0.2 = 30 px, the first grid line. Rows 0 and 4 follow the
		' black axis, and rows 1 to 3 follow the green axis.
		YB(0, 1) = 30 / (150 - SVGCom.VScrollBar1.Value * 50)
		YB(4, 0) = 7350 - SVGCom.VScrollBar1.Value * 350
		YB(4, 1) = 30 / (150 - SVGCom.VScrollBar1.Value * 50)
		YB(1, 0) = 600 - SVGCom.VScrollBar2.Value * 150 '速度用
		YB(1, 1) = 30 / (100 - SVGCom.VScrollBar2.Value * 25)
        YB(2, 0) = 600 - SVGCom.VScrollBar2.Value * 150
        YB(2, 1) = 30 / (100 - SVGCom.VScrollBar2.Value * 25)
        YB(3, 0) = 600 - SVGCom.VScrollBar2.Value * 150
        YB(3, 1) = 30 / (100 - SVGCom.VScrollBar2.Value * 25)
	End Sub

	Sub GrPr()
		 'グラフ範囲
        Dim j, i As Integer
        Dim p1 As Pen
	
        Dim old As Image = SVGCom.Picture1.Image
		SVGCom.Picture1.Image = New System.Drawing.Bitmap( SVGCom.Picture1.Width, SVGCom.Picture1.Height)
        If Not old Is Nothing Then old.Dispose()

        Dim g1 As Graphics = Graphics.FromImage(SVGCom.Picture1.Image)
		
        p1 = New Pen(ColorTranslator.FromOle(QBColor(9)), 1)
		
		' A checked box adds 1, so row 4 is drawn only then.
		For i = 0 To 3 + CInt(SVGCom.Check1.CheckState)
            p1.Color = ColorTranslator.FromOle(QBColor(9 + i))
            ' Until 701 samples exist, the GrMax samples are right-aligned, so sample GrMax - 1
            ' lands at x = 700.
            If GrMax < 701 Then
                For j = 0 To GrMax - 1
                    LinXY(701 - GrMax + j).Y = (YB(i, 0) - GrDt(i, j)) * YB(i, 1)
                Next
                ' Only the points that hold samples; a line needs two.
                If GrMax > 1 Then g1.DrawLines(p1, LinXY.Skip(701 - GrMax).ToArray())
            Else
                For j = 0 To 700
                    ' Once full, GrDt is read as a ring starting at slot GrPoint: with GrPoint =
                    ' 5, x = 0 shows slot 5, x = 695 shows slot 700, and x = 696 wraps to slot 0.
                    LinXY(j).Y = CInt((YB(i, 0) - GrDt(i, ((j + GrPoint) Mod 701))) * YB(i, 1))
                Next
                g1.DrawLines(p1, LinXY)
            End If
        Next
        g1.Dispose()
        p1.Dispose()

	End Sub

    ''' <summary>
    ''' The bitmap takes the client size only on first use, and the caller must dispose the returned
    ''' Graphics.
    ''' </summary>
    Public Function AutoGraphics(ByVal picSource As PictureBox) As System.Drawing.Graphics
        'Check to see if this object has an Image. If it doesn't, create a
        'blank image so we have something to work with.
        If picSource.Image Is Nothing Then
            'Assign the blank image to the picturebox's image property.
            picSource.Image = _
            New Drawing.Bitmap(picSource.ClientRectangle.Width, _
            picSource.ClientRectangle.Height)
        End If

        'Take the picturebox image and create a Graphics object.
        Return System.Drawing.Graphics.FromImage(picSource.Image)
    End Function

    Public PtOutDt() As String
    Public DeDt(,) As Single
    Public SW As Short
    Public PtLoopCt As Integer
    Public PtLoopN As Integer
    Public PtLoopDE As Integer
    Public DeLoopCt As Integer
    Public DeLoopN As Integer
    Public DeLoopDE As Integer
    Public Ver As Short
    Public KmPrs As Short
    Public GrPoint As Integer
    ''' <summary>
    ''' GrMax is the count of samples held; GrPoint is where GrPr starts reading once GrMax reaches
    ''' 701.
    ''' </summary>
    Public GrMax As Integer

#Region "GDI List"
    Public Structure POINTAPI
        Dim x As Integer
        Dim Y As Integer
    End Structure
    ''' <summary>
    ''' One point per pixel column 0 to 700, matching GrDt's second dimension.
    ''' </summary>
    Public LinXY(700) As Point

    ''' <summary>
    ''' For each channel, column 0 is the value drawn at the top edge and column 1 is the number of
    ''' pixels per unit.
    ''' </summary>
    Public YB(4, 1) As Single
    Public GrDt(4, 700) As Integer
#End Region

End Module
