' Stand-in for the maker's control library ThinkSoftLib001: its button, ThinkSoftLib001.ThinkSoftLib001.
' Written from the program's designers and code: a WinForms Button that paints itself as a rounded
' rectangle in its base colour, in its On colour while the mouse is over it and in its Press colour
' while pressed, each with its stroke colour for the border, and shows its Image (at ImageSize) and
' Text. The nested enums hold every member the designers name; GlowingingSpeed, MenuListPosition and
' the enum properties are kept as set (this plain stand-in draws no glow, menu arrow or split part).
' The library's licence and demo checks (License_Module.vb) stay in force.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace ThinkSoftLib001

    Public Class ThinkSoftLib001
        Inherits Button

        Public Enum MB_Arrow
            None
            All
            ArrowON_BottomRight
            Bottom
            Center
            [Default]
            Default_Image
            Down
            [False]
            hide
            Left
            LowerRight
            No
            No_Arrow
            NoMenuArrow
            Regular
            Solid
            top
            Up
        End Enum

        Public Enum MB_GroupPos
            None
            All
            Alone
            Center
            [False]
            GroupLeft
            Head
            Left
            LeftCorn
            Middle
            No
            No_Group
            Normal
            Not_Group
            notgrouped
            [Off]
            One
            [Single]
            StandAlone
            Start
            TopLeft
            Ungrouped
            Up
        End Enum

        Public Enum MB_ShowBase
            None
            All
            Base
            Base_Arrow
            BaseColor
            BLACK
            CircleOnly
            [Default]
            Dynamic
            Elliptical
            Enable
            [False]
            File
            Flat
            Gradient
            Image
            No
            Normal
            Normal_Base
            [ON]
            One
            One_Color
            Regular
            Show
            Show__WhenHover
            Top
            Transparent
            [True]
            Yes
            Yes_
        End Enum

        Public Enum MB_SplitButton
            None
            _Custom
            Active
            Bottom_Center
            [Default]
            Disabled
            [False]
            Hide_Split
            Left
            Mid
            MyButton
            No
            NoSplit
            OnClick_X
            One
            Right
            Show
            Show_Menu
            Show_Right_Side
            Split_ShowMenu
            SplitText
            [True]
            Yes
        End Enum

        Public Enum MB_SplitLocation
            None
            At_Center
            AutoCustom
            Bottom_Center
            Center
            Down
            Edge
            [False]
            Horizontal
            Left
            Middle
            MyButton
            Right
            SplitLeft
            Start
            Top
            Vertical
            Whole
        End Enum

        Public Enum MB_Testdcs
            None
            AddReverseOrder
            All
            Binding_first
            Btn_Type02
            Button
            CM
            [Default]
            Draw
            Enabled
            [Exit]
            Exit_Color
            [False]
            Flat
            Glow
            Gradient_View
            Green
            I
            Initiate
            IXBEVO_Phic_Stand1
            Light_Green
            Lite_dcs
            M1
            MB
            MB_Custom_Message
            MB_Right
            MBTdcs_1
            Medium
            Mn
            MoveOut
            Native
            No
            No_DCS
            NoControl
            OK
            One
            Pink
            Question
            Rectangle
            RoundRight
            Sale
            Save
            Select_Tick
            singleclick
            Solid
            success
            Test_
            TestEnd
            Theme_Refined_dcs
            TM_TRN_ITEMS_SALE_SMRY
            [True]
            VBbutton1
            VbNewLine
            VendorTool
            VISTA
            White
            Windows
            Yes
        End Enum

        Private X_BaseColor As Color = SystemColors.Control
        Private X_BaseStrokeColor As Color = SystemColors.ControlDark
        Private X_OnColor As Color = SystemColors.ControlLight
        Private X_OnStrokeColor As Color = SystemColors.ControlDark
        Private X_PressColor As Color = SystemColors.ControlDark
        Private X_PressStrokeColor As Color = SystemColors.ControlDarkDark
        Private X_Radius As Integer = 8
        Private X_ImageSize As New Size(24, 24)
        Private X_Mouse_Over As Boolean
        Private X_Mouse_Down As Boolean

        Public Property GlowingingSpeed As Integer = 50
        Public Property MenuListPosition As Point
        Public Property Arrow As MB_Arrow
        Public Property GroupPosition As MB_GroupPos
        Public Property ShowBase As MB_ShowBase
        Public Property SplitButton As MB_SplitButton
        Public Property SplitLocation As MB_SplitLocation
        Public Property testdcs As MB_Testdcs

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property BaseColor As Color
            Get
                Return X_BaseColor
            End Get
            Set(value As Color)
                X_BaseColor = value : Invalidate()
            End Set
        End Property

        Public Property BaseStrokeColor As Color
            Get
                Return X_BaseStrokeColor
            End Get
            Set(value As Color)
                X_BaseStrokeColor = value : Invalidate()
            End Set
        End Property

        Public Property OnColor As Color
            Get
                Return X_OnColor
            End Get
            Set(value As Color)
                X_OnColor = value : Invalidate()
            End Set
        End Property

        Public Property OnStrokeColor As Color
            Get
                Return X_OnStrokeColor
            End Get
            Set(value As Color)
                X_OnStrokeColor = value : Invalidate()
            End Set
        End Property

        Public Property PressColor As Color
            Get
                Return X_PressColor
            End Get
            Set(value As Color)
                X_PressColor = value : Invalidate()
            End Set
        End Property

        Public Property PressStrokeColor As Color
            Get
                Return X_PressStrokeColor
            End Get
            Set(value As Color)
                X_PressStrokeColor = value : Invalidate()
            End Set
        End Property

        Public Property Radius As Integer
            Get
                Return X_Radius
            End Get
            Set(value As Integer)
                X_Radius = value : Invalidate()
            End Set
        End Property

        Public Property ImageSize As Size
            Get
                Return X_ImageSize
            End Get
            Set(value As Size)
                X_ImageSize = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            X_Mouse_Over = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            X_Mouse_Over = False : X_Mouse_Down = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then X_Mouse_Down = True : Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            X_Mouse_Down = False : Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        ' Radius is the width of the corner arcs, limited by the button's smaller side (so a large
        ' Radius on a low button gives round ends); 0 gives a plain rectangle.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Dim d As Integer = Math.Min(X_Radius, Math.Min(r.Width, r.Height))
            Dim Fill As Color = X_BaseColor
            Dim Stroke As Color = X_BaseStrokeColor
            If X_Mouse_Down Then
                Fill = X_PressColor : Stroke = X_PressStrokeColor
            ElseIf X_Mouse_Over Then
                Fill = X_OnColor : Stroke = X_OnStrokeColor
            End If
            If Not Enabled Then Fill = ControlPaint.Light(Fill)

            PaintTransparentBackground(e)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using Path As New GraphicsPath()
                If d > 1 Then
                    Path.AddArc(r.X, r.Y, d, d, 180, 90)
                    Path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                    Path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    Path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                    Path.CloseFigure()
                Else
                    Path.AddRectangle(r)
                End If
                Using b As New SolidBrush(Fill)
                    g.FillPath(b, Path)
                End Using
                Using p As New Pen(Stroke)
                    g.DrawPath(p, Path)
                End Using
            End Using
            g.SmoothingMode = SmoothingMode.Default

            If Image IsNot Nothing Then
                Dim Sz As Size = If(X_ImageSize.IsEmpty, Image.Size, X_ImageSize)
                Dim Img As Rectangle = Align_In(ClientRectangle, Sz, ImageAlign)
                g.DrawImage(Image, Img)
            End If
            Dim Flags As TextFormatFlags = TextFormatFlags.WordBreak Or Text_Flags(TextAlign)
            If RightToLeft = RightToLeft.Yes Then Flags = Flags Or TextFormatFlags.RightToLeft
            TextRenderer.DrawText(g, Text, Font, Rectangle.Inflate(ClientRectangle, -3, -3), If(Enabled, ForeColor, SystemColors.GrayText), Flags)
        End Sub

        Private Shared Function Align_In(Outer As Rectangle, Sz As Size, Align As ContentAlignment) As Rectangle
            Dim x As Integer = Outer.X + (Outer.Width - Sz.Width) \ 2
            Dim y As Integer = Outer.Y + (Outer.Height - Sz.Height) \ 2
            If (Align And (ContentAlignment.TopLeft Or ContentAlignment.MiddleLeft Or ContentAlignment.BottomLeft)) <> 0 Then x = Outer.X + 3
            If (Align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x = Outer.Right - Sz.Width - 3
            If (Align And (ContentAlignment.TopLeft Or ContentAlignment.TopCenter Or ContentAlignment.TopRight)) <> 0 Then y = Outer.Y + 3
            If (Align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then y = Outer.Bottom - Sz.Height - 3
            Return New Rectangle(New Point(x, y), Sz)
        End Function

        Private Shared Function Text_Flags(Align As ContentAlignment) As TextFormatFlags
            Dim f As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            If (Align And (ContentAlignment.TopLeft Or ContentAlignment.MiddleLeft Or ContentAlignment.BottomLeft)) <> 0 Then f = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter
            If (Align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then f = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
            If (Align And (ContentAlignment.TopLeft Or ContentAlignment.TopCenter Or ContentAlignment.TopRight)) <> 0 Then f = (f And Not TextFormatFlags.VerticalCenter) Or TextFormatFlags.Top
            If (Align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then f = (f And Not TextFormatFlags.VerticalCenter) Or TextFormatFlags.Bottom
            Return f
        End Function

        ' Outside the rounded shape the parent shows through when BackColor is transparent (as the
        ' designers set it); otherwise the corners take BackColor.
        Private Sub PaintTransparentBackground(e As PaintEventArgs)
            If BackColor.A = 255 OrElse Parent Is Nothing Then
                e.Graphics.Clear(BackColor)
                Return
            End If
            Dim State As GraphicsState = e.Graphics.Save()
            e.Graphics.TranslateTransform(-Left, -Top)
            Dim pe As New PaintEventArgs(e.Graphics, New Rectangle(Left, Top, Width, Height))
            InvokePaintBackground(Parent, pe)
            InvokePaint(Parent, pe)
            e.Graphics.Restore(State)
            If BackColor.A > 0 Then
                Using b As New SolidBrush(BackColor)
                    e.Graphics.FillRectangle(b, ClientRectangle)
                End Using
            End If
        End Sub

    End Class

End Namespace
