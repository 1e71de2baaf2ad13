' Paints a button from one of three ControlDisplayAttributes objects, chosen on each repaint by
' two flags. Checked is set from outside, and the hover flag is set by mouse enter and leave. Each
' style object keeps a reference to this button and invalidates it whenever one of its properties
' changes. So editing a colour or font repaints at once, the same way as toggling Checked or
' moving the mouse.
Imports System.ComponentModel

''' <summary>
''' Flat button that paints itself with one of three looks: NormalStyle, HoverStyle while the
''' mouse is over it, and CheckedStyle while Checked is set.
''' </summary>
Public Class ButtonFXFlat
    Inherits System.Windows.Forms.Button

    Private myChecked As Boolean
    Private myHover As Boolean
    ''' <summary>
    ''' Each style is built with Me as owner, so its setters repaint this button.
    ''' </summary>
    Private myNormalStyle As New ControlDisplayAttributes(Me)
    Private myHoverStyle As New ControlDisplayAttributes(Me)
    Private myCheckedStyle As New ControlDisplayAttributes(Me)

    Public Property Checked() As Boolean
        Get
            Return myChecked
        End Get
        Set(ByVal Value As Boolean)
            myChecked = Value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The designer expands the style in the property grid and serializes its sub-properties into
    ''' the existing object instead of replacing it.
    ''' </summary>
    <TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property NormalStyle() As ControlDisplayAttributes
        Get
            Return myNormalStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            ' An assigned style keeps the owner it was constructed with, and its later changes
            ' invalidate that owner.
            myNormalStyle = Value
            Invalidate()
        End Set
    End Property
    <TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property HoverStyle() As ControlDisplayAttributes
        Get
            Return myHoverStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            myHoverStyle = Value
            Invalidate()
        End Set
    End Property
    <TypeConverter(GetType(ControlDisplayAttributes.Converter)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CheckedStyle() As ControlDisplayAttributes
        Get
            Return myCheckedStyle
        End Get
        Set(ByVal Value As ControlDisplayAttributes)
            myCheckedStyle = Value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        ' The flag is set before Invalidate so the queued paint sees the new state.
        myHover = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        myHover = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Checked takes precedence: a checked button under the mouse still shows CheckedStyle, and
        ' HoverStyle applies only when unchecked.
        Dim look As ControlDisplayAttributes = myNormalStyle
        If myChecked Then
            look = myCheckedStyle
        ElseIf myHover Then
            look = myHoverStyle
        End If
        Dim bounds As Rectangle = ClientRectangle
        ' Using disposes the brush right after the fill.
        Using back As New SolidBrush(look.BackColor)
            e.Graphics.FillRectangle(back, bounds)
        End Using
        ' Drawn after the fill, since filling afterwards would cover the border.
        ControlPaint.DrawBorder(e.Graphics, bounds, look.BorderColor, ButtonBorderStyle.Solid)
        ' A style whose Font is Nothing falls back to the control's own Font.
        TextRenderer.DrawText(e.Graphics, Text, If(look.Font, Font), bounds, look.FontColor, _
            TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

''' <summary>
''' One look of a ButtonFXFlat; a change repaints the control that owns it.
''' </summary>
Public Class ControlDisplayAttributes
    ''' <summary>
    ''' Every setter calls Invalidate on this, so a style built with Nothing as owner throws on its
    ''' first change.
    ''' </summary>
    Private myOwner As Control
    Private myBackColor As Color = SystemColors.Control
    Private myBorderColor As Color = SystemColors.ControlDark
    Private myFontColor As Color = SystemColors.ControlText
    ''' <summary>
    ''' Left as Nothing by default, so OnPaint uses the button's Font until one is set.
    ''' </summary>
    Private myFont As Font

    ''' <summary>
    ''' Shows the sub-properties in the designer's property grid.
    ''' </summary>
    Public Class Converter
        Inherits ExpandableObjectConverter
    End Class

    Public Sub New(ByVal owner As Control)
        myOwner = owner
    End Sub

    Public Property BackColor() As Color
        Get
            Return myBackColor
        End Get
        Set(ByVal Value As Color)
            myBackColor = Value
            myOwner.Invalidate()
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return myBorderColor
        End Get
        Set(ByVal Value As Color)
            myBorderColor = Value
            myOwner.Invalidate()
        End Set
    End Property
    Public Property FontColor() As Color
        Get
            Return myFontColor
        End Get
        Set(ByVal Value As Color)
            myFontColor = Value
            myOwner.Invalidate()
        End Set
    End Property
    Public Property Font() As Font
        Get
            Return myFont
        End Get
        Set(ByVal Value As Font)
            myFont = Value
            myOwner.Invalidate()
        End Set
    End Property
End Class
