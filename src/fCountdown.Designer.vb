<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCountdown
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fCountdown))
        Me.tStart = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.lPitClosed = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ClockPitClosed = New Start_Procedure_Display.SriClocks.DigitalClockCtrl()
        Me.Clock = New Start_Procedure_Display.SriClocks.DigitalClockCtrl()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tStart
        '
        Me.tStart.Enabled = True
        '
        'BackgroundWorker1
        '
        '
        'lTitle
        '
        Me.lTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitle.ForeColor = System.Drawing.Color.White
        Me.lTitle.Location = New System.Drawing.Point(12, 315)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(776, 66)
        Me.lTitle.TabIndex = 3
        Me.lTitle.Text = "TTTTTTTTTTTTTTTTTTT"
        Me.lTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbImage
        '
        Me.pbImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbImage.Location = New System.Drawing.Point(12, 62)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(776, 250)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImage.TabIndex = 4
        Me.pbImage.TabStop = False
        '
        'lPitClosed
        '
        Me.lPitClosed.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPitClosed.ForeColor = System.Drawing.Color.White
        Me.lPitClosed.Location = New System.Drawing.Point(12, 527)
        Me.lPitClosed.Name = "lPitClosed"
        Me.lPitClosed.Size = New System.Drawing.Size(403, 63)
        Me.lPitClosed.TabIndex = 8
        Me.lPitClosed.Text = "Pit Lane closes in :"
        Me.lPitClosed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lPitClosed.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(624, 519)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(164, 69)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'ClockPitClosed
        '
        Me.ClockPitClosed.BackColor = System.Drawing.Color.Black
        Me.ClockPitClosed.CountDownTime = 10000
        Me.ClockPitClosed.DigitalColor = System.Drawing.Color.Red
        Me.ClockPitClosed.Location = New System.Drawing.Point(410, 535)
        Me.ClockPitClosed.Name = "ClockPitClosed"
        Me.ClockPitClosed.SetClockType = Start_Procedure_Display.SriClocks.ClockType.DigitalClock
        Me.ClockPitClosed.Size = New System.Drawing.Size(200, 50)
        Me.ClockPitClosed.TabIndex = 7
        Me.ClockPitClosed.Visible = False
        '
        'Clock
        '
        Me.Clock.BackColor = System.Drawing.Color.Black
        Me.Clock.CountDownTime = 10000
        Me.Clock.DigitalColor = System.Drawing.Color.Red
        Me.Clock.Location = New System.Drawing.Point(215, 374)
        Me.Clock.Name = "Clock"
        Me.Clock.SetClockType = Start_Procedure_Display.SriClocks.ClockType.DigitalClock
        Me.Clock.Size = New System.Drawing.Size(420, 120)
        Me.Clock.TabIndex = 0
        '
        'fCountdown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lPitClosed)
        Me.Controls.Add(Me.ClockPitClosed)
        Me.Controls.Add(Me.pbImage)
        Me.Controls.Add(Me.lTitle)
        Me.Controls.Add(Me.Clock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCountdown"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Start Procedure Display"
        Me.TopMost = True
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Clock As SriClocks.DigitalClockCtrl
    Friend WithEvents tStart As Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lTitle As Label
    Friend WithEvents pbImage As PictureBox
    Friend WithEvents lPitClosed As Label
    Friend WithEvents ClockPitClosed As SriClocks.DigitalClockCtrl
    Friend WithEvents PictureBox1 As PictureBox
End Class
