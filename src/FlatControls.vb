''' <summary>
''' The flat controls of the settings panel, the toolbar and the chart options: each paints itself
''' in the colours the designer sets.
''' </summary>
Public Class FlatLabel
    Inherits Label

    Sub New()
        BackColor = Color.Transparent
    End Sub
End Class

Public Class FlatButton
    Inherits Control

    ''' <summary>
    ''' Set only by the mouse overrides below and read only by OnPaint, which picks the fill colour
    ''' from it.
    ''' </summary>
    Private State As MouseState = MouseState.None
    Public Property BaseColor As Color = Color.FromArgb(35, 168, 109)
    Public Property TextColor As Color = Color.FromArgb(243, 243, 243)
    Public Property Rounded As Boolean = False

    Sub New()
        ' UserPaint hands all drawing to OnPaint, and OptimizedDoubleBuffer keeps each repaint
        ' after a mouse-state change from flickering.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        Size = New Size(106, 32)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        ' Each mouse override stores the new state and calls Invalidate so OnPaint redraws in the
        ' matching colour; the base call still raises the usual mouse events.
        State = MouseState.Over : Invalidate() : MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        State = MouseState.None : Invalidate() : MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        State = MouseState.Down : Invalidate() : MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Release returns to Over rather than None; only OnMouseLeave goes back to None.
        State = MouseState.Over : Invalidate() : MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim fill As Color = BaseColor
        ' The checks run in order and each later match overwrites fill, so Down beats Over and a
        ' disabled button is Gray whatever the mouse state.
        If State = MouseState.Over Then fill = ControlPaint.Light(BaseColor, 0.2F)
        If State = MouseState.Down Then fill = ControlPaint.Dark(BaseColor, 0.1F)
        If Not Enabled Then fill = Color.Gray
        Using b As New SolidBrush(fill)
            e.Graphics.FillRectangle(b, ClientRectangle)
        End Using
        ' Only the fill turns gray when disabled; the text keeps TextColor and is centred both
        ' ways in the client area.
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, TextColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

''' <summary>
''' An edit box on a flat base: the text box inside takes the typing, and Text and the other edit
''' properties are its own.
''' </summary>
Public Class FlatTextBox
    Inherits Control

    ''' <summary>
    ''' Owned by this control for its whole life. Its BackColor also fills the margin in OnPaint, so
    ''' base and box look like one field.
    ''' </summary>
    Private ReadOnly Box As New TextBox With {.BorderStyle = BorderStyle.None, .BackColor = Color.FromArgb(45, 47, 49), .ForeColor = Color.FromArgb(192, 192, 192)}

    Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' As a child control, the inner box takes focus and keystrokes itself.
        Controls.Add(Box)
        Size = New Size(193, 38)
    End Sub

    ''' <summary>
    ''' The text lives only in Box; this property and those below read and write the inner box
    ''' directly and store nothing of their own.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return Box.Text
        End Get
        Set(value As String)
            Box.Text = value
        End Set
    End Property

    Public Property TextColor As Color
        Get
            Return Box.ForeColor
        End Get
        Set(value As Color)
            Box.ForeColor = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return Box.MaxLength
        End Get
        Set(value As Integer)
            Box.MaxLength = value
        End Set
    End Property

    Public Property Multiline As Boolean
        Get
            Return Box.Multiline
        End Get
        Set(value As Boolean)
            Box.Multiline = value
        End Set
    End Property

    Public Property [ReadOnly] As Boolean
        Get
            Return Box.ReadOnly
        End Get
        Set(value As Boolean)
            Box.ReadOnly = value
        End Set
    End Property

    Public Property UseSystemPasswordChar As Boolean
        Get
            Return Box.UseSystemPasswordChar
        End Get
        Set(value As Boolean)
            Box.UseSystemPasswordChar = value
        End Set
    End Property

    Public Property TextAlign As HorizontalAlignment
        Get
            Return Box.TextAlign
        End Get
        Set(value As HorizontalAlignment)
            Box.TextAlign = value
        End Set
    End Property

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Centres the box vertically with 8 px margins left and right. Example: Height 38,
        ' PreferredHeight 20, Width 193 gives y 9 and width 177. The Math.Max calls keep y at or
        ' above 0 and width at or above 1 for very small controls.
        Box.SetBounds(8, Math.Max(0, (Height - Box.PreferredHeight) \ 2), Math.Max(1, Width - 16), Box.PreferredHeight)
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        ' The inner box gets this control's font, and layout is redone because PreferredHeight
        ' follows the font.
        Box.Font = Font
        OnResize(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Filling the whole client rectangle makes the margins around the inner box match its
        ' background.
        Using b As New SolidBrush(Box.BackColor)
            e.Graphics.FillRectangle(b, ClientRectangle)
        End Using
    End Sub
End Class

Public Class FlatComboBox
    Inherits ComboBox

    Public Property HoverColor As Color = Color.FromArgb(35, 168, 109)

    Sub New()
        ' OwnerDrawFixed makes OnDrawItem paint every item, and DropDownList allows choosing only,
        ' never typing.
        DrawMode = DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
        FlatStyle = FlatStyle.Flat
        BackColor = Color.FromArgb(45, 47, 49)
        ForeColor = Color.White
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        Dim back As Color = BackColor
        ' The highlighted item, both in the open list and in the closed box, is drawn on
        ' HoverColor.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then back = HoverColor
        Using b As New SolidBrush(back)
            e.Graphics.FillRectangle(b, e.Bounds)
        End Using
        ' Index is -1 when nothing is selected; the background is still filled but no text is
        ' drawn.
        If e.Index >= 0 Then
            TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, e.Bounds, ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End If
    End Sub
End Class

''' <summary>
''' What the check box, the option button and the toggle share: Checked, the CheckedChanged event,
''' the colours and the style option, and the painting of a mark beside the text.
''' </summary>
Public MustInherit Class FlatCheckControl
    Inherits Control

    Public Enum _Options
        Style1
        Style2
    End Enum

    ''' <summary>
    ''' Protected so the check box and toggle can flip it directly and raise one event, bypassing
    ''' the Checked setter.
    ''' </summary>
    Protected _Checked As Boolean
    Private O As _Options = _Options.Style1
    ''' <summary>
    ''' Handlers receive only the sender and must read Checked from it.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object)
    Public Property BaseColor As Color = Color.FromArgb(45, 47, 49)
    Public Property BorderColor As Color = Color.FromArgb(35, 168, 109)

    Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        ForeColor = Color.White
    End Sub

    Public Property Options As _Options
        Get
            Return O
        End Get
        Set(value As _Options)
            O = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Checked here repaints but raises no event; only RaiseCheckedChanged raises it.
    ''' </summary>
    Public Overridable Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(value As Boolean)
            _Checked = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Called by subclasses after _Checked has changed, so handlers already see the new value.
    ''' </summary>
    Protected Sub RaiseCheckedChanged()
        Invalidate()
        RaiseEvent CheckedChanged(Me)
    End Sub

    ''' <summary>A square (or round) mark, filled while Checked, and the text beside it.</summary>
    Protected Sub PaintMark(ByVal g As Graphics, ByVal round As Boolean)
        g.Clear(BackColor)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The 15×15 mark sits at y 2 and the 8×8 dot at (4,6), almost centred in it; the text
        ' starts at x 20, 5 px right of the mark.
        Dim mark As New Rectangle(0, 2, 15, 15), dot As New Rectangle(4, 6, 8, 8)
        ' The mark is filled in BaseColor and outlined in BorderColor. The check fill uses
        ' BorderColor when enabled and Gray when disabled.
        Using b As New SolidBrush(BaseColor), p As New Pen(BorderColor), c As New SolidBrush(If(Enabled, BorderColor, Color.Gray))
            ' In a one-line If, both statements after Then form the round branch and both after
            ' Else the square branch.
            If round Then g.FillEllipse(b, mark) : g.DrawEllipse(p, mark) Else g.FillRectangle(b, mark) : g.DrawRectangle(p, mark)
            If _Checked AndAlso round Then g.FillEllipse(c, dot)
            If _Checked AndAlso Not round Then g.FillRectangle(c, dot)
        End Using
        TextRenderer.DrawText(g, Text, Font, New Point(20, 1), If(Enabled, ForeColor, Color.Gray))
    End Sub
End Class

''' <summary>
''' A check box: a click toggles Checked and raises CheckedChanged; setting Checked in code raises
''' nothing, so handlers can set the other boxes.
''' </summary>
Public Class FlatCheckBox
    Inherits FlatCheckControl

    Sub New()
        Size = New Size(112, 22)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        ' Flipping the field directly means the setter's repaint does not run on top of the one in
        ' RaiseCheckedChanged.
        _Checked = Not _Checked
        RaiseCheckedChanged()
        ' Click handlers run after the toggle and the event, so they see the new state.
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        PaintMark(e.Graphics, False)
    End Sub
End Class

''' <summary>
''' An option button: Checked = True clears the other RadioButtons of the same parent, and every
''' change of Checked raises CheckedChanged.
''' </summary>
Public Class RadioButton
    Inherits FlatCheckControl

    Sub New()
        Size = New Size(195, 22)
    End Sub

    Public Overrides Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(value As Boolean)
            ' The early exit stops repeated events and makes a click on an already checked button
            ' do nothing.
            If _Checked = value Then Exit Property
            _Checked = value
            ' The group is the parent container: only siblings of the same type are cleared, and a
            ' button with no parent clears nothing.
            If value AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    ' Each sibling goes through this same setter, so a sibling that was checked
                    ' raises its own CheckedChanged before this button's event below.
                    If c IsNot Me AndAlso TypeOf c Is RadioButton Then DirectCast(c, RadioButton).Checked = False
                Next
            End If
            RaiseCheckedChanged()
        End Set
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        Checked = True
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        PaintMark(e.Graphics, True)
    End Sub
End Class

''' <summary>
''' An on/off switch: a click toggles Checked and raises CheckedChanged.
''' </summary>
Public Class FlatToggle
    Inherits FlatCheckControl

    Sub New()
        ' For the toggle, BaseColor is the "on" fill; the "off" fill is fixed in OnPaint.
        BaseColor = Color.FromArgb(35, 168, 109)
        Size = New Size(76, 33)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        _Checked = Not _Checked
        RaiseCheckedChanged()
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Using b As New SolidBrush(If(_Checked, BaseColor, Color.FromArgb(66, 76, 85)))
            e.Graphics.FillRectangle(b, 0, 0, Width - 1, Height - 1)
        End Using
        ' The knob is a square of side Height-5 at x 2 when off, or Width-Height+2 when on.
        ' Example: at 76×33 the knob is 28 px, at x 2 or 45.
        e.Graphics.FillRectangle(Brushes.WhiteSmoke, New Rectangle(If(_Checked, Width - Height + 2, 2), 2, Height - 5, Height - 5))
        ' The label fills the side away from the knob: x 0 to 43 when on, x 33 to 76 when off, at
        ' 76×33.
        TextRenderer.DrawText(e.Graphics, If(_Checked, "ON", "OFF"), Font, New Rectangle(If(_Checked, 0, Height), 0, Width - Height, Height), Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

Public Class FlatProgressBar
    Inherits Control

    ''' <summary>
    ''' The setters store any value without clamping; OnPaint clamps.
    ''' </summary>
    Private _Value As Integer
    Private _Maximum As Integer = 100
    Public Property ProgressColor As Color = Color.FromArgb(35, 168, 109)
    Public Property DarkerProgress As Color = Color.FromArgb(23, 148, 92)

    Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
    End Sub

    Public Property Value As Integer
        Get
            Return _Value
        End Get
        Set(value As Integer)
            _Value = value
            Invalidate()
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return _Maximum
        End Get
        Set(value As Integer)
            _Maximum = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.Clear(BackColor)
        ' A Maximum of 0 or less leaves the bar empty and avoids dividing by zero.
        If _Maximum <= 0 Then Exit Sub
        ' Width × Value / Maximum, with the ratio kept between 0 and 1. Example: Width 200, Value
        ' 30, Maximum 100 gives 60; Value 150 gives 200; a negative Value gives 0.
        Dim w As Integer = CInt(Width * Math.Min(1.0, Math.Max(0, _Value) / _Maximum))
        Using b As New SolidBrush(ProgressColor)
            e.Graphics.FillRectangle(b, 0, 0, w, Height)
        End Using
        Using b As New SolidBrush(DarkerProgress)
            ' A 4 px strip along the bottom in the darker colour, as wide as the bar.
            e.Graphics.FillRectangle(b, 0, Height - 4, w, 4)
        End Using
    End Sub
End Class

''' <summary>
''' The settings panel's frame: a header in HeaderColor with the Text, a FlatColor line under it,
''' the body in BaseColor and a border.
''' </summary>
Public Class FormSkin
    Inherits Control

    Public Property BaseColor As Color = Color.FromArgb(60, 70, 73)
    Public Property BorderColor As Color = Color.FromArgb(53, 58, 60)
    Public Property FlatColor As Color = Color.FromArgb(35, 168, 109)
    Public Property HeaderColor As Color = Color.FromArgb(39, 51, 63)
    Public Property HeaderMaximize As Boolean = False

    Sub New()
        ' ResizeRedraw is needed because header, line and border all depend on the current size.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The header is a fixed 50 px high, and the 2 px accent line sits at y 50 and 51. The
        ' border is drawn last so it stays on top of the fills.
        Dim header As New Rectangle(0, 0, Width, 50)
        Using b As New SolidBrush(BaseColor)
            e.Graphics.FillRectangle(b, ClientRectangle)
        End Using
        Using b As New SolidBrush(HeaderColor)
            e.Graphics.FillRectangle(b, header)
        End Using
        Using b As New SolidBrush(FlatColor)
            e.Graphics.FillRectangle(b, 0, 50, Width, 2)
        End Using
        Using p As New Pen(BorderColor)
            e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
        End Using
        ' The title is inset 12 px, vertically centred in the header, and always near-white.
        TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(12, 0, Width - 12, 50), Color.FromArgb(243, 243, 243), TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

Public Class FlatGroupBox
    Inherits Control

    Public Property BaseColor As Color = Color.FromArgb(60, 70, 73)
    Public Property ShowText As Boolean = True

    Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Clearing to the parent's colour first means the last column and row, which the Width-1 ×
        ' Height-1 fill leaves out, match the container.
        e.Graphics.Clear(If(Parent Is Nothing, BackColor, Parent.BackColor))
        Using b As New SolidBrush(BaseColor)
            e.Graphics.FillRectangle(b, 0, 0, Width - 1, Height - 1)
        End Using
        If ShowText Then
            ' The caption is drawn at (8,6) in a fixed green, whatever ForeColor is; ShowText =
            ' False leaves only the fill.
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(8, 6), Color.FromArgb(35, 168, 109))
        End If
    End Sub
End Class
