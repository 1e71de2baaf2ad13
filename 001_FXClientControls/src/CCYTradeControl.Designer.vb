Partial Class CCYTradeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tmrTradeButtonEnabler As System.Windows.Forms.Timer
    Friend WithEvents TradeSizeTitle As System.Windows.Forms.Label
    Friend WithEvents DownBtn As System.Windows.Forms.PictureBox
    Friend WithEvents panCCY As PanelFX
    Friend WithEvents UpBtn As System.Windows.Forms.PictureBox
    Friend WithEvents TradeSize As System.Windows.Forms.Label
    Friend WithEvents BuyBtn As System.Windows.Forms.Label
    Friend WithEvents SellBtn As System.Windows.Forms.Label
    Friend WithEvents BuyBig As System.Windows.Forms.Label
    Friend WithEvents SellBig As System.Windows.Forms.Label
    Friend WithEvents BuyFull As System.Windows.Forms.Label
    Friend WithEvents SellFull As System.Windows.Forms.Label
    Friend WithEvents CCYTitle As System.Windows.Forms.Label
    Friend WithEvents panSize As PanelFX
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CCYTradeControl))
        Me.tmrTradeButtonEnabler = New System.Windows.Forms.Timer(Me.components)
        Me.panCCY = New PanelFX
        Me.BuyBtn = New System.Windows.Forms.Label
        Me.SellBtn = New System.Windows.Forms.Label
        Me.BuyBig = New System.Windows.Forms.Label
        Me.SellBig = New System.Windows.Forms.Label
        Me.BuyFull = New System.Windows.Forms.Label
        Me.SellFull = New System.Windows.Forms.Label
        Me.CCYTitle = New System.Windows.Forms.Label
        Me.panSize = New PanelFX
        Me.TradeSizeTitle = New System.Windows.Forms.Label
        Me.DownBtn = New System.Windows.Forms.PictureBox
        Me.UpBtn = New System.Windows.Forms.PictureBox
        Me.TradeSize = New System.Windows.Forms.Label
        Me.panCCY.SuspendLayout()
        Me.panSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrTradeButtonEnabler
        '
        Me.tmrTradeButtonEnabler.Enabled = True
        Me.tmrTradeButtonEnabler.Interval = 3000
        '
        'panCCY
        '
        Me.panCCY.BackColor = System.Drawing.Color.White
        Me.panCCY.BackgroundColor = System.Drawing.Color.White
        Me.panCCY.BorderColor = System.Drawing.Color.Black
        Me.panCCY.Controls.Add(Me.BuyBtn)
        Me.panCCY.Controls.Add(Me.SellBtn)
        Me.panCCY.Controls.Add(Me.BuyBig)
        Me.panCCY.Controls.Add(Me.SellBig)
        Me.panCCY.Controls.Add(Me.BuyFull)
        Me.panCCY.Controls.Add(Me.SellFull)
        Me.panCCY.Controls.Add(Me.CCYTitle)
        Me.panCCY.Location = New System.Drawing.Point(0, 0)
        Me.panCCY.Name = "panCCY"
        Me.panCCY.Size = New System.Drawing.Size(116, 98)
        Me.panCCY.TabIndex = 15
        '
        'BuyBtn
        '
        Me.BuyBtn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuyBtn.Location = New System.Drawing.Point(59, 76)
        Me.BuyBtn.Name = "BuyBtn"
        Me.BuyBtn.Size = New System.Drawing.Size(55, 20)
        Me.BuyBtn.TabIndex = 16
        Me.BuyBtn.Text = "BUY"
        Me.BuyBtn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SellBtn
        '
        Me.SellBtn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SellBtn.Location = New System.Drawing.Point(2, 76)
        Me.SellBtn.Name = "SellBtn"
        Me.SellBtn.Size = New System.Drawing.Size(56, 20)
        Me.SellBtn.TabIndex = 15
        Me.SellBtn.Text = "SELL"
        Me.SellBtn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BuyBig
        '
        Me.BuyBig.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuyBig.Location = New System.Drawing.Point(59, 48)
        Me.BuyBig.Name = "BuyBig"
        Me.BuyBig.Size = New System.Drawing.Size(55, 27)
        Me.BuyBig.TabIndex = 14
        Me.BuyBig.Text = "99"
        Me.BuyBig.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SellBig
        '
        Me.SellBig.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SellBig.Location = New System.Drawing.Point(2, 48)
        Me.SellBig.Name = "SellBig"
        Me.SellBig.Size = New System.Drawing.Size(56, 27)
        Me.SellBig.TabIndex = 13
        Me.SellBig.Text = "99"
        Me.SellBig.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BuyFull
        '
        Me.BuyFull.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuyFull.Location = New System.Drawing.Point(59, 27)
        Me.BuyFull.Name = "BuyFull"
        Me.BuyFull.Size = New System.Drawing.Size(55, 20)
        Me.BuyFull.TabIndex = 12
        Me.BuyFull.Text = "00.000"
        Me.BuyFull.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SellFull
        '
        Me.SellFull.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SellFull.Location = New System.Drawing.Point(2, 27)
        Me.SellFull.Name = "SellFull"
        Me.SellFull.Size = New System.Drawing.Size(56, 20)
        Me.SellFull.TabIndex = 11
        Me.SellFull.Text = "99.999"
        Me.SellFull.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CCYTitle
        '
        Me.CCYTitle.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CCYTitle.Location = New System.Drawing.Point(2, 2)
        Me.CCYTitle.Name = "CCYTitle"
        Me.CCYTitle.Size = New System.Drawing.Size(112, 24)
        Me.CCYTitle.TabIndex = 10
        Me.CCYTitle.Text = "CCYCCY"
        Me.CCYTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panSize
        '
        Me.panSize.BackColor = System.Drawing.Color.White
        Me.panSize.BackgroundColor = System.Drawing.Color.White
        Me.panSize.BorderColor = System.Drawing.Color.Black
        Me.panSize.Controls.Add(Me.TradeSizeTitle)
        Me.panSize.Controls.Add(Me.DownBtn)
        Me.panSize.Controls.Add(Me.UpBtn)
        Me.panSize.Controls.Add(Me.TradeSize)
        Me.panSize.Location = New System.Drawing.Point(0, 112)
        Me.panSize.Name = "panSize"
        Me.panSize.Size = New System.Drawing.Size(116, 51)
        Me.panSize.TabIndex = 16
        '
        'TradeSizeTitle
        '
        Me.TradeSizeTitle.BackColor = System.Drawing.Color.White
        Me.TradeSizeTitle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TradeSizeTitle.Location = New System.Drawing.Point(2, 2)
        Me.TradeSizeTitle.Name = "TradeSizeTitle"
        Me.TradeSizeTitle.Size = New System.Drawing.Size(112, 17)
        Me.TradeSizeTitle.TabIndex = 21
        Me.TradeSizeTitle.Text = "TRADE SIZE"
        Me.TradeSizeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DownBtn
        '
        Me.DownBtn.Image = CType(resources.GetObject("DownBtn.Image"), System.Drawing.Image)
        Me.DownBtn.Location = New System.Drawing.Point(99, 35)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(15, 15)
        Me.DownBtn.TabIndex = 20
        Me.DownBtn.TabStop = False
        '
        'UpBtn
        '
        Me.UpBtn.Image = CType(resources.GetObject("UpBtn.Image"), System.Drawing.Image)
        Me.UpBtn.Location = New System.Drawing.Point(99, 20)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(15, 15)
        Me.UpBtn.TabIndex = 19
        Me.UpBtn.TabStop = False
        '
        'TradeSize
        '
        Me.TradeSize.BackColor = System.Drawing.Color.White
        Me.TradeSize.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TradeSize.Location = New System.Drawing.Point(2, 20)
        Me.TradeSize.Name = "TradeSize"
        Me.TradeSize.Size = New System.Drawing.Size(95, 29)
        Me.TradeSize.TabIndex = 18
        Me.TradeSize.Text = "10000"
        Me.TradeSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CCYTradeControl
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.panSize)
        Me.Controls.Add(Me.panCCY)
        Me.Name = "CCYTradeControl"
        Me.Size = New System.Drawing.Size(127, 174)
        Me.panCCY.ResumeLayout(False)
        Me.panSize.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
