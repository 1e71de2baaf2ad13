''' <summary>
''' Panel that paints a solid one-pixel border in BorderColor around its display rectangle on
''' every paint.
''' </summary>
Public Class PanelFX
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' Border colour, black until BorderColor is set.
    ''' </summary>
    Private myBorderColor As Color = Color.Black
    Private myBackColor As Color = Color.White

    Public Property BackgroundColor() As System.Drawing.Color


        Set(ByVal value As Color)
        End Set
        Get

        End Get
    End Property

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            ' The colour is kept in myBackColor so that OnPaint can reapply it after drawing the
            ' border.
            myBackColor = value
            MyBase.BackColor = value
        End Set
    End Property

    Public Property BorderColor() As System.Drawing.Color
        Get
            Return myBorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            myBorderColor = value
            ' Draws at once on a new Graphics so the change shows before the next paint;
            ' OnPaint redraws the border from myBorderColor after that.
            Using g As Graphics = Me.CreateGraphics
                ControlPaint.DrawBorder(g, Me.DisplayRectangle, myBorderColor, ButtonBorderStyle.Solid)
            End Using

        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ControlPaint.DrawBorder(g, Me.DisplayRectangle, myBorderColor, ButtonBorderStyle.Solid)
        Me.BackColor = myBackColor
        MyBase.OnPaint(e)
    End Sub


End Class
