Partial Class Ticker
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TickerPanel = New System.Windows.Forms.Panel
        Me.LabelTemplate = New System.Windows.Forms.Label
        Me.TextTemplate = New System.Windows.Forms.TextBox
        Me.lblClose = New System.Windows.Forms.Label
        Me.TickerPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TickerPanel
        '
        Me.TickerPanel.Controls.Add(Me.LabelTemplate)
        Me.TickerPanel.Controls.Add(Me.TextTemplate)
        Me.TickerPanel.Location = New System.Drawing.Point(0, 0)
        Me.TickerPanel.Name = "TickerPanel"
        Me.TickerPanel.Size = New System.Drawing.Size(770, 20)
        Me.TickerPanel.TabIndex = 0
        '
        'LabelTemplate
        '
        Me.LabelTemplate.Location = New System.Drawing.Point(432, 8)
        Me.LabelTemplate.Name = "LabelTemplate"
        Me.LabelTemplate.Size = New System.Drawing.Size(100, 16)
        Me.LabelTemplate.TabIndex = 2
        Me.LabelTemplate.Text = "Label1"
        Me.LabelTemplate.Visible = False
        '
        'TextTemplate
        '
        Me.TextTemplate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextTemplate.CausesValidation = False
        Me.TextTemplate.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextTemplate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTemplate.ForeColor = System.Drawing.Color.DarkGreen
        Me.TextTemplate.Location = New System.Drawing.Point(248, 8)
        Me.TextTemplate.Name = "TextTemplate"
        Me.TextTemplate.ReadOnly = True
        Me.TextTemplate.TabIndex = 1
        Me.TextTemplate.TabStop = False
        Me.TextTemplate.Text = " - "
        Me.TextTemplate.Visible = False
        Me.TextTemplate.WordWrap = False
        '
        'lblClose
        '
        Me.lblClose.Location = New System.Drawing.Point(664, 24)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(40, 16)
        Me.lblClose.TabIndex = 1
        Me.lblClose.Text = "Clear"
        '
        'Ticker
        '
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TickerPanel)
        Me.Name = "Ticker"
        Me.Size = New System.Drawing.Size(770, 40)
        Me.TickerPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents TickerPanel As System.Windows.Forms.Panel
    Friend WithEvents TextTemplate As System.Windows.Forms.TextBox
    Protected WithEvents lblClose As System.Windows.Forms.Label
    Protected WithEvents LabelTemplate As System.Windows.Forms.Label

End Class
