' Stand-in for the AGauge gauge control that frmControls was built against, which can't be had
' here. It draws itself from the properties the designer sets: base arc, ranges, scale lines and
' numbers, captions and the needle at Value.
Imports System.Drawing.Drawing2D

Namespace Global.AGauge

    Public Class AGauge
        Inherits Control

        Public Enum NeedleColorEnum
            Gray = 0
            Red = 1
            Green = 2
            Blue = 3
            Yellow = 4
            Violet = 5
            Magenta = 6
        End Enum

        Public Class ValueInRangeChangedEventArgs
            Inherits EventArgs
            Public ValueInRange As Integer
            Public Sub New(ByVal valueInRange As Integer)
                Me.ValueInRange = valueInRange
            End Sub
        End Class

        Public Event ValueInRangeChanged(ByVal sender As Object, ByVal e As ValueInRangeChangedEventArgs)

        Private mValue As Single
        Private mCapIdx As Byte = 1
        Private mRangeIdx As Byte
        Private inRange() As Boolean = New Boolean(4) {}

        Public Property BaseArcColor As Color = Color.Gray
        Public Property BaseArcRadius As Integer = 80
        Public Property BaseArcStart As Integer = 135
        Public Property BaseArcSweep As Integer = 270
        Public Property BaseArcWidth As Integer = 2
        Public Property CapColors As Color() = {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
        Public Property CapsPosition As Point() = {New Point(10, 10), New Point(10, 10), New Point(10, 10), New Point(10, 10), New Point(10, 10)}
        Public Property CapsText As String() = {"", "", "", "", ""}
        Public Property Center As Point = New Point(100, 100)
        Public Property MinValue As Single = -100
        Public Property MaxValue As Single = 400
        Public Property NeedleColor1 As NeedleColorEnum = NeedleColorEnum.Gray
        Public Property NeedleColor2 As Color = Color.DimGray
        Public Property NeedleRadius As Integer = 80
        Public Property NeedleType As Integer
        Public Property NeedleWidth As Integer = 2
        Public Property RangesColor As Color() = {Color.LightGreen, Color.Red, SystemColors.Control, SystemColors.Control, SystemColors.Control}
        Public Property RangesEnabled As Boolean() = {False, False, False, False, False}
        Public Property RangesStartValue As Single() = {0, 0, 0, 0, 0}
        Public Property RangesEndValue As Single() = {0, 0, 0, 0, 0}
        Public Property RangesInnerRadius As Integer() = {70, 70, 70, 70, 70}
        Public Property RangesOuterRadius As Integer() = {80, 80, 80, 80, 80}
        Public Property ScaleLinesInterColor As Color = Color.Black
        Public Property ScaleLinesInterInnerRadius As Integer = 73
        Public Property ScaleLinesInterOuterRadius As Integer = 80
        Public Property ScaleLinesInterWidth As Integer = 1
        Public Property ScaleLinesMajorColor As Color = Color.Black
        Public Property ScaleLinesMajorInnerRadius As Integer = 70
        Public Property ScaleLinesMajorOuterRadius As Integer = 80
        Public Property ScaleLinesMajorStepValue As Single = 50
        Public Property ScaleLinesMajorWidth As Integer = 2
        Public Property ScaleLinesMinorColor As Color = Color.Gray
        Public Property ScaleLinesMinorInnerRadius As Integer = 75
        Public Property ScaleLinesMinorNumOf As Integer = 9
        Public Property ScaleLinesMinorOuterRadius As Integer = 80
        Public Property ScaleLinesMinorWidth As Integer = 1
        Public Property ScaleNumbersColor As Color = Color.Black
        Public Property ScaleNumbersFormat As String
        Public Property ScaleNumbersRadius As Integer = 95
        Public Property ScaleNumbersRotation As Integer
        Public Property ScaleNumbersStartScaleLine As Integer
        Public Property ScaleNumbersStepScaleLines As Integer = 1

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Value As Single
            Get
                Return mValue
            End Get
            Set(ByVal v As Single)
                mValue = Math.Min(Math.Max(v, MinValue), MaxValue)
                For i As Integer = 0 To 4
                    Dim now As Boolean = RangesEnabled(i) AndAlso mValue >= RangesStartValue(i) AndAlso mValue <= RangesEndValue(i)
                    If now <> inRange(i) Then
                        inRange(i) = now
                        RaiseEvent ValueInRangeChanged(Me, New ValueInRangeChangedEventArgs(i))
                    End If
                Next
                Invalidate()
            End Set
        End Property

        ' Cap_Idx and Range_Idx pick the slot that the single-valued Cap* and Range* properties read and write.
        Public Property Cap_Idx As Byte
            Get
                Return mCapIdx
            End Get
            Set(ByVal v As Byte)
                If v < 5 Then mCapIdx = v
            End Set
        End Property
        Public Property CapText As String
            Get
                Return CapsText(mCapIdx)
            End Get
            Set(ByVal v As String)
                CapsText(mCapIdx) = v
            End Set
        End Property
        Public Property CapPosition As Point
            Get
                Return CapsPosition(mCapIdx)
            End Get
            Set(ByVal v As Point)
                CapsPosition(mCapIdx) = v
            End Set
        End Property
        Public Property Range_Idx As Byte
            Get
                Return mRangeIdx
            End Get
            Set(ByVal v As Byte)
                If v < 5 Then mRangeIdx = v
            End Set
        End Property
        Public Property RangeEnabled As Boolean
            Get
                Return RangesEnabled(mRangeIdx)
            End Get
            Set(ByVal v As Boolean)
                RangesEnabled(mRangeIdx) = v
            End Set
        End Property
        Public Property RangeColor As Color
            Get
                Return RangesColor(mRangeIdx)
            End Get
            Set(ByVal v As Color)
                RangesColor(mRangeIdx) = v
            End Set
        End Property
        Public Property RangeStartValue As Single
            Get
                Return RangesStartValue(mRangeIdx)
            End Get
            Set(ByVal v As Single)
                RangesStartValue(mRangeIdx) = v
            End Set
        End Property
        Public Property RangeEndValue As Single
            Get
                Return RangesEndValue(mRangeIdx)
            End Get
            Set(ByVal v As Single)
                RangesEndValue(mRangeIdx) = v
            End Set
        End Property
        Public Property RangeInnerRadius As Integer
            Get
                Return RangesInnerRadius(mRangeIdx)
            End Get
            Set(ByVal v As Integer)
                RangesInnerRadius(mRangeIdx) = v
            End Set
        End Property
        Public Property RangeOuterRadius As Integer
            Get
                Return RangesOuterRadius(mRangeIdx)
            End Get
            Set(ByVal v As Integer)
                RangesOuterRadius(mRangeIdx) = v
            End Set
        End Property

        ' The angle in degrees (clockwise from the x axis, as GDI+ draws arcs) at which a value lies on the base arc.
        Private Function AngleOf(ByVal v As Single) As Single
            If MaxValue = MinValue Then Return BaseArcStart
            Return CSng(BaseArcStart + (v - MinValue) * BaseArcSweep / (MaxValue - MinValue))
        End Function

        Private Function PointAt(ByVal angle As Single, ByVal radius As Single) As PointF
            Dim r As Double = angle * Math.PI / 180
            Return New PointF(CSng(Center.X + radius * Math.Cos(r)), CSng(Center.Y + radius * Math.Sin(r)))
        End Function

        Private Sub Ray(ByVal g As Graphics, ByVal c As Color, ByVal width As Integer, ByVal angle As Single, ByVal inner As Integer, ByVal outer As Integer)
            Using p As New Pen(c, width)
                g.DrawLine(p, PointAt(angle, inner), PointAt(angle, outer))
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            For i As Integer = 0 To 4
                If RangesEnabled(i) Then
                    Dim a As Single = AngleOf(RangesStartValue(i))
                    Dim sweep As Single = AngleOf(RangesEndValue(i)) - a
                    Using p As New Pen(RangesColor(i), RangesOuterRadius(i) - RangesInnerRadius(i))
                        Dim r As Integer = (RangesOuterRadius(i) + RangesInnerRadius(i)) \ 2
                        g.DrawArc(p, Center.X - r, Center.Y - r, 2 * r, 2 * r, a, sweep)
                    End Using
                End If
            Next
            If BaseArcRadius > 0 Then
                Using p As New Pen(BaseArcColor, BaseArcWidth)
                    g.DrawArc(p, Center.X - BaseArcRadius, Center.Y - BaseArcRadius, 2 * BaseArcRadius, 2 * BaseArcRadius, BaseArcStart, BaseArcSweep)
                End Using
            End If
            If ScaleLinesMajorStepValue > 0 Then
                Dim minorStep As Single = ScaleLinesMajorStepValue / (ScaleLinesMinorNumOf + 1)
                Dim n As Integer = 0
                Dim v As Single = MinValue
                Using f As New SolidBrush(ScaleNumbersColor)
                    Do While v <= MaxValue + 0.001
                        Ray(g, ScaleLinesMajorColor, ScaleLinesMajorWidth, AngleOf(v), ScaleLinesMajorInnerRadius, ScaleLinesMajorOuterRadius)
                        If n >= ScaleNumbersStartScaleLine AndAlso ScaleNumbersStepScaleLines > 0 AndAlso (n - ScaleNumbersStartScaleLine) Mod ScaleNumbersStepScaleLines = 0 Then
                            Dim text As String = If(ScaleNumbersFormat Is Nothing, v.ToString(), v.ToString(ScaleNumbersFormat))
                            Dim size As SizeF = g.MeasureString(text, Font)
                            Dim at As PointF = PointAt(AngleOf(v), ScaleNumbersRadius)
                            ' Each number is drawn upright and centred on its point on
                            ' ScaleNumbersRadius. This stub never reads ScaleNumbersRotation,
                            ' whereas AGauge uses that property to rotate the scale numbers.
                            g.DrawString(text, Font, f, at.X - size.Width / 2, at.Y - size.Height / 2)
                        End If
                        For m As Integer = 1 To ScaleLinesMinorNumOf
                            Dim mv As Single = v + m * minorStep
                            If mv > MaxValue Then Exit For
                            If ScaleLinesMinorNumOf Mod 2 = 1 AndAlso m = (ScaleLinesMinorNumOf + 1) \ 2 Then
                                Ray(g, ScaleLinesInterColor, ScaleLinesInterWidth, AngleOf(mv), ScaleLinesInterInnerRadius, ScaleLinesInterOuterRadius)
                            Else
                                Ray(g, ScaleLinesMinorColor, ScaleLinesMinorWidth, AngleOf(mv), ScaleLinesMinorInnerRadius, ScaleLinesMinorOuterRadius)
                            End If
                        Next
                        v += ScaleLinesMajorStepValue
                        n += 1
                    Loop
                End Using
            End If
            For i As Integer = 0 To 4
                If CapsText(i) <> "" Then
                    Using b As New SolidBrush(CapColors(i))
                        g.DrawString(CapsText(i), Font, b, CapsPosition(i))
                    End Using
                End If
            Next
            ' This stub takes the system colour whose name matches NeedleColor1 and always draws
            ' the needle as one straight line, whatever NeedleType holds. AGauge draws a shaded,
            ' pointed needle for NeedleType 0 and a simple line only for NeedleType 1.
            Dim needle As Color = Color.FromName(NeedleColor1.ToString())
            Ray(g, needle, NeedleWidth, AngleOf(mValue), 0, NeedleRadius)
            Using b As New SolidBrush(NeedleColor2)
                g.FillEllipse(b, Center.X - 5, Center.Y - 5, 10, 10)
            End Using
        End Sub

    End Class

End Namespace
