Imports Start_Procedure_Display.SriClocks

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.tbStart = New System.Windows.Forms.MaskedTextBox()
        Me.TiStart = New System.Windows.Forms.Timer(Me.components)
        Me.bExit = New System.Windows.Forms.Button()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.lPitClosed = New System.Windows.Forms.Label()
        Me.bStop = New System.Windows.Forms.Button()
        Me.TiStop = New System.Windows.Forms.Timer(Me.components)
        Me.TiConnected = New System.Windows.Forms.Timer(Me.components)
        Me.ofdLogo = New System.Windows.Forms.OpenFileDialog()
        Me.BuChangeLogo = New System.Windows.Forms.Button()
        Me.CbFont = New System.Windows.Forms.ComboBox()
        Me.NupFontBig = New System.Windows.Forms.NumericUpDown()
        Me.NupFontSmall = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CdColor = New System.Windows.Forms.ColorDialog()
        Me.BuColorTopText = New System.Windows.Forms.Button()
        Me.BuColorBottomText = New System.Windows.Forms.Button()
        Me.BuColorTopTimer = New System.Windows.Forms.Button()
        Me.BuColorBottomTimer = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ClockPitClosed = New Start_Procedure_Display.SriClocks.DigitalClockCtrl()
        Me.Clock = New Start_Procedure_Display.SriClocks.DigitalClockCtrl()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NupFontBig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NupFontSmall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbStart
        '
        Me.tbStart.BackColor = System.Drawing.Color.Black
        Me.tbStart.Font = New System.Drawing.Font("Calibri", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbStart.ForeColor = System.Drawing.Color.White
        Me.tbStart.Location = New System.Drawing.Point(12, 19)
        Me.tbStart.Mask = "00:00:00"
        Me.tbStart.Name = "tbStart"
        Me.tbStart.ReadOnly = True
        Me.tbStart.Size = New System.Drawing.Size(100, 36)
        Me.tbStart.TabIndex = 1
        Me.tbStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TiStart
        '
        Me.TiStart.Enabled = True
        '
        'bExit
        '
        Me.bExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bExit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bExit.ForeColor = System.Drawing.Color.White
        Me.bExit.Location = New System.Drawing.Point(688, 21)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(100, 34)
        Me.bExit.TabIndex = 2
        Me.bExit.Text = "EXIT"
        Me.bExit.UseVisualStyleBackColor = False
        '
        'lTitle
        '
        Me.lTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitle.ForeColor = System.Drawing.Color.White
        Me.lTitle.Location = New System.Drawing.Point(12, 315)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(776, 65)
        Me.lTitle.TabIndex = 3
        Me.lTitle.Text = "Top Test Text"
        Me.lTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbImage
        '
        Me.pbImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbImage.Image = CType(resources.GetObject("pbImage.Image"), System.Drawing.Image)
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
        Me.lPitClosed.TabIndex = 6
        Me.lPitClosed.Text = "Bottom Test Text :"
        Me.lPitClosed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bStop
        '
        Me.bStop.BackColor = System.Drawing.Color.Red
        Me.bStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bStop.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bStop.ForeColor = System.Drawing.Color.White
        Me.bStop.Location = New System.Drawing.Point(688, 68)
        Me.bStop.Name = "bStop"
        Me.bStop.Size = New System.Drawing.Size(100, 100)
        Me.bStop.TabIndex = 21
        Me.bStop.Text = "STOP"
        Me.bStop.UseVisualStyleBackColor = False
        '
        'TiStop
        '
        Me.TiStop.Interval = 10000
        '
        'TiConnected
        '
        Me.TiConnected.Enabled = True
        Me.TiConnected.Interval = 1000
        '
        'ofdLogo
        '
        Me.ofdLogo.FileName = "LOGO.png"
        Me.ofdLogo.Filter = "PNG filles|*.png"
        '
        'BuChangeLogo
        '
        Me.BuChangeLogo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuChangeLogo.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuChangeLogo.ForeColor = System.Drawing.Color.White
        Me.BuChangeLogo.Location = New System.Drawing.Point(522, 21)
        Me.BuChangeLogo.Name = "BuChangeLogo"
        Me.BuChangeLogo.Size = New System.Drawing.Size(160, 34)
        Me.BuChangeLogo.TabIndex = 22
        Me.BuChangeLogo.Text = "CHANGE LOGO"
        Me.BuChangeLogo.UseVisualStyleBackColor = False
        '
        'CbFont
        '
        Me.CbFont.BackColor = System.Drawing.Color.Black
        Me.CbFont.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbFont.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbFont.ForeColor = System.Drawing.Color.White
        Me.CbFont.FormattingEnabled = True
        Me.CbFont.Location = New System.Drawing.Point(191, 21)
        Me.CbFont.MaxDropDownItems = 10
        Me.CbFont.Name = "CbFont"
        Me.CbFont.Size = New System.Drawing.Size(325, 34)
        Me.CbFont.Sorted = True
        Me.CbFont.TabIndex = 129
        '
        'NupFontBig
        '
        Me.NupFontBig.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NupFontBig.Location = New System.Drawing.Point(12, 334)
        Me.NupFontBig.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NupFontBig.Name = "NupFontBig"
        Me.NupFontBig.Size = New System.Drawing.Size(40, 27)
        Me.NupFontBig.TabIndex = 130
        Me.NupFontBig.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NupFontSmall
        '
        Me.NupFontSmall.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NupFontSmall.Location = New System.Drawing.Point(12, 545)
        Me.NupFontSmall.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NupFontSmall.Name = "NupFontSmall"
        Me.NupFontSmall.Size = New System.Drawing.Size(40, 27)
        Me.NupFontSmall.TabIndex = 131
        Me.NupFontSmall.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(9, 318)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 132
        Me.Label1.Text = "Font Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(9, 529)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Font Size"
        '
        'CdColor
        '
        Me.CdColor.AnyColor = True
        Me.CdColor.FullOpen = True
        Me.CdColor.SolidColorOnly = True
        '
        'BuColorTopText
        '
        Me.BuColorTopText.BackgroundImage = CType(resources.GetObject("BuColorTopText.BackgroundImage"), System.Drawing.Image)
        Me.BuColorTopText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BuColorTopText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuColorTopText.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuColorTopText.ForeColor = System.Drawing.Color.White
        Me.BuColorTopText.Location = New System.Drawing.Point(58, 334)
        Me.BuColorTopText.Name = "BuColorTopText"
        Me.BuColorTopText.Size = New System.Drawing.Size(27, 27)
        Me.BuColorTopText.TabIndex = 134
        Me.BuColorTopText.UseVisualStyleBackColor = False
        '
        'BuColorBottomText
        '
        Me.BuColorBottomText.BackgroundImage = CType(resources.GetObject("BuColorBottomText.BackgroundImage"), System.Drawing.Image)
        Me.BuColorBottomText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BuColorBottomText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuColorBottomText.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuColorBottomText.ForeColor = System.Drawing.Color.White
        Me.BuColorBottomText.Location = New System.Drawing.Point(58, 545)
        Me.BuColorBottomText.Name = "BuColorBottomText"
        Me.BuColorBottomText.Size = New System.Drawing.Size(27, 27)
        Me.BuColorBottomText.TabIndex = 135
        Me.BuColorBottomText.UseVisualStyleBackColor = False
        '
        'BuColorTopTimer
        '
        Me.BuColorTopTimer.BackgroundImage = CType(resources.GetObject("BuColorTopTimer.BackgroundImage"), System.Drawing.Image)
        Me.BuColorTopTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BuColorTopTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuColorTopTimer.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuColorTopTimer.ForeColor = System.Drawing.Color.White
        Me.BuColorTopTimer.Location = New System.Drawing.Point(618, 416)
        Me.BuColorTopTimer.Name = "BuColorTopTimer"
        Me.BuColorTopTimer.Size = New System.Drawing.Size(27, 27)
        Me.BuColorTopTimer.TabIndex = 136
        Me.BuColorTopTimer.UseVisualStyleBackColor = False
        '
        'BuColorBottomTimer
        '
        Me.BuColorBottomTimer.BackgroundImage = CType(resources.GetObject("BuColorBottomTimer.BackgroundImage"), System.Drawing.Image)
        Me.BuColorBottomTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BuColorBottomTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuColorBottomTimer.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuColorBottomTimer.ForeColor = System.Drawing.Color.White
        Me.BuColorBottomTimer.Location = New System.Drawing.Point(618, 544)
        Me.BuColorBottomTimer.Name = "BuColorBottomTimer"
        Me.BuColorBottomTimer.Size = New System.Drawing.Size(27, 27)
        Me.BuColorBottomTimer.TabIndex = 137
        Me.BuColorBottomTimer.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(118, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 24)
        Me.Label3.TabIndex = 138
        Me.Label3.Text = "FONT :"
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
        Me.ClockPitClosed.TabIndex = 5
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
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BuColorBottomTimer)
        Me.Controls.Add(Me.BuColorTopTimer)
        Me.Controls.Add(Me.BuColorBottomText)
        Me.Controls.Add(Me.BuColorTopText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NupFontSmall)
        Me.Controls.Add(Me.NupFontBig)
        Me.Controls.Add(Me.CbFont)
        Me.Controls.Add(Me.BuChangeLogo)
        Me.Controls.Add(Me.bStop)
        Me.Controls.Add(Me.lPitClosed)
        Me.Controls.Add(Me.ClockPitClosed)
        Me.Controls.Add(Me.pbImage)
        Me.Controls.Add(Me.lTitle)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.tbStart)
        Me.Controls.Add(Me.Clock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Start Procedure Display"
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NupFontBig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NupFontSmall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Clock As DigitalClockCtrl
    Friend WithEvents tbStart As MaskedTextBox
    Friend WithEvents TiStart As Timer
    Friend WithEvents bExit As Button
    Friend WithEvents lTitle As Label
    Friend WithEvents pbImage As PictureBox
    Friend WithEvents ClockPitClosed As DigitalClockCtrl
    Friend WithEvents lPitClosed As Label
    Friend WithEvents bStop As Button
    Friend WithEvents TiStop As Timer
    Friend WithEvents TiConnected As Timer
    Friend WithEvents ofdLogo As OpenFileDialog
    Friend WithEvents BuChangeLogo As Button
    Friend WithEvents CbFont As ComboBox
    Friend WithEvents NupFontBig As NumericUpDown
    Friend WithEvents NupFontSmall As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CdColor As ColorDialog
    Friend WithEvents BuColorTopText As Button
    Friend WithEvents BuColorBottomText As Button
    Friend WithEvents BuColorTopTimer As Button
    Friend WithEvents BuColorBottomTimer As Button
    Friend WithEvents Label3 As Label
End Class
