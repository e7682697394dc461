<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SVGCom
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.VScrollBar2 = New System.Windows.Forms.VScrollBar()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_7 = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Picture2
        '
        Me.Picture2.Location = New System.Drawing.Point(0, 0)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(70, 320)
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.Location = New System.Drawing.Point(70, 8)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(701, 301)
        '
        'VScrollBar1
        '
        Me.VScrollBar1.LargeChange = 1
        Me.VScrollBar1.Location = New System.Drawing.Point(776, 8)
        Me.VScrollBar1.Maximum = 2
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 301)
        '
        'VScrollBar2
        '
        Me.VScrollBar2.LargeChange = 1
        Me.VScrollBar2.Location = New System.Drawing.Point(798, 8)
        Me.VScrollBar2.Maximum = 3
        Me.VScrollBar2.Name = "VScrollBar2"
        Me.VScrollBar2.Size = New System.Drawing.Size(17, 301)
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(640, 326)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(175, 20)
        '
        '_Label1_0
        '
        Me._Label1_0.Location = New System.Drawing.Point(70, 330)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.Size = New System.Drawing.Size(90, 16)
        Me._Label1_0.Text = "Ch0 piezo"
        '
        '_Label1_1
        '
        Me._Label1_1.Location = New System.Drawing.Point(160, 330)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.Size = New System.Drawing.Size(90, 16)
        Me._Label1_1.Text = "Ch1 speed"
        '
        '_Label1_2
        '
        Me._Label1_2.Location = New System.Drawing.Point(250, 330)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.Size = New System.Drawing.Size(90, 16)
        Me._Label1_2.Text = "Ch2 speed"
        '
        '_Label1_3
        '
        Me._Label1_3.Location = New System.Drawing.Point(340, 330)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.Size = New System.Drawing.Size(90, 16)
        Me._Label1_3.Text = "Ch3 speed"
        '
        '_Label1_7
        '
        Me._Label1_7.Location = New System.Drawing.Point(430, 330)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.Size = New System.Drawing.Size(90, 16)
        Me._Label1_7.Text = "Ch4 piezo"
        '
        'Check1
        '
        Me.Check1.Location = New System.Drawing.Point(520, 326)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(110, 24)
        Me.Check1.Text = "Show Ch4"
        '
        'SerialPort1
        '
        Me.SerialPort1.PortName = "COM1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'SVGCom
        '
        Me.ClientSize = New System.Drawing.Size(820, 356)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.VScrollBar2)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me.Check1)
        Me.Name = "SVGCom"
        Me.Text = "SVGLogNet"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Picture2 As System.Windows.Forms.PictureBox
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBar2 As System.Windows.Forms.VScrollBar
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents _Label1_0 As System.Windows.Forms.Label
    Friend WithEvents _Label1_1 As System.Windows.Forms.Label
    Friend WithEvents _Label1_2 As System.Windows.Forms.Label
    Friend WithEvents _Label1_3 As System.Windows.Forms.Label
    Friend WithEvents _Label1_7 As System.Windows.Forms.Label
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
