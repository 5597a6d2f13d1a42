Imports System.Drawing.Drawing2D

''' <summary>
''' One seven-segment digit with a decimal point. Value shows one character; after
''' vSetModeRAM_On_Off(True) CustomPattern lights the segments directly: bit6..bit0 = a..g
''' (a top, b upper right, c lower right, d bottom, e lower left, f upper left, g middle) and
''' bit7 the point, so 1 lights the middle bar as the indicator's "-".
''' </summary>
Public Class Display7Seg
    Inherits Control

    ''' <summary>
    ''' Only the first character of Value is drawn, and an empty string leaves every segment dark.
    ''' </summary>
    Private m_Value As String = ""
    Private m_CustomPattern As Integer = 0
    Private m_DecimalOn As Boolean = False
    Private m_DecimalShow As Boolean = True
    ''' <summary>
    ''' Chooses where OnPaint takes the lit segments from: CustomPattern when True, Value and
    ''' DecimalOn when False.
    ''' </summary>
    Private m_ModoRAM As Boolean = False
    Private m_ColorLight As Color = Color.Red
    Private m_ColorDark As Color = Color.FromArgb(24, 24, 24)
    Private m_ColorBackground As Color = Color.Empty
    Private m_ElementWidth As Integer = 10
    Private m_ItalicFactor As Single = -0.09!

    Public Sub New()
        ' The control paints everything itself, double-buffered, and ResizeRedraw repaints it
        ' after every resize so the digit always fills the new size.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal v As String)
            m_Value = v
            Invalidate()
        End Set
    End Property

    Public Property CustomPattern() As Integer
        Get
            Return m_CustomPattern
        End Get
        Set(ByVal v As Integer)
            m_CustomPattern = v
            Invalidate()
        End Set
    End Property

    Public Property DecimalOn() As Boolean
        Get
            Return m_DecimalOn
        End Get
        Set(ByVal v As Boolean)
            m_DecimalOn = v
            Invalidate()
        End Set
    End Property

    Public Property DecimalShow() As Boolean
        Get
            Return m_DecimalShow
        End Get
        Set(ByVal v As Boolean)
            m_DecimalShow = v
            Invalidate()
        End Set
    End Property

    Public Property ColorLight() As Color
        Get
            Return m_ColorLight
        End Get
        Set(ByVal v As Color)
            m_ColorLight = v
            Invalidate()
        End Set
    End Property

    Public Property ColorDark() As Color
        Get
            Return m_ColorDark
        End Get
        Set(ByVal v As Color)
            m_ColorDark = v
            Invalidate()
        End Set
    End Property

    ''' <summary>Color.Empty paints the background with BackColor.</summary>
    Public Property ColorBackground() As Color
        Get
            Return m_ColorBackground
        End Get
        Set(ByVal v As Color)
            m_ColorBackground = v
            Invalidate()
        End Set
    End Property

    ''' <summary>Segment thickness in pixels.</summary>
    Public Property ElementWidth() As Integer
        Get
            Return m_ElementWidth
        End Get
        Set(ByVal v As Integer)
            m_ElementWidth = v
            Invalidate()
        End Set
    End Property

    ''' <summary>Horizontal shift per pixel of height; negative values lean the digit right.</summary>
    Public Property ItalicFactor() As Single
        Get
            Return m_ItalicFactor
        End Get
        Set(ByVal v As Single)
            m_ItalicFactor = v
            Invalidate()
        End Set
    End Property

    ''' <summary>True: CustomPattern drives the segments. False: Value and DecimalOn do.</summary>
    Public Sub vSetModeRAM_On_Off(ByVal bOn As Boolean)
        m_ModoRAM = bOn
        Invalidate()
    End Sub

    ' Segmentos (bit0..6 = a..g) de cada carácter; los desconocidos quedan en blanco.
    Private Shared Function PatronCaracter(ByVal c As String) As Integer
        Select Case c
            ' In the returned pattern, bit0..bit6 are a..g and bit7 is unused. For example &H3F
            ' sets bits 0 to 5, lighting a to f with the middle bar dark, which draws "0".
            Case "0", "O" : Return &H3F
            Case "1" : Return &H6
            Case "2" : Return &H5B
            Case "3" : Return &H4F
            Case "4" : Return &H66
            Case "5", "S", "s" : Return &H6D
            Case "6" : Return &H7D
            Case "7" : Return &H7
            Case "8" : Return &H7F
            Case "9" : Return &H6F
            Case "-" : Return &H40
            Case "_" : Return &H8
            Case "\" : Return &H64
            ' Upper and lower case have separate entries where the shapes differ: "C" gives &H39,
            ' a full C, and "c" gives &H58, bottom, lower left and middle only.
            Case "A", "a" : Return &H77
            Case "B", "b" : Return &H7C
            Case "C" : Return &H39
            Case "c" : Return &H58
            Case "D", "d" : Return &H5E
            Case "E" : Return &H79
            Case "e" : Return &H7B
            Case "F", "f" : Return &H71
            Case "I", "i" : Return &H4
            Case "L", "l" : Return &H38
            Case "N", "n" : Return &H54
            Case "o" : Return &H5C
            Case "R", "r" : Return &H50
            Case "T", "t" : Return &H78
            Case "U" : Return &H3E
            Case "u" : Return &H1C
            Case Else : Return 0
        End Select
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' Every paint clears the whole client area first, so dark segments and the point are drawn
        ' over a fresh background.
        Dim fondo As Color = If(m_ColorBackground.IsEmpty, BackColor, m_ColorBackground)
        g.Clear(fondo)
        g.SmoothingMode = SmoothingMode.AntiAlias

        Dim patron As Integer
        If m_ModoRAM Then
            ' Bit7, the point, is copied unchanged, and bits 0..6 are reversed into the internal
            ' a..g order. For example CustomPattern &H81 gives &HC0, which lights the middle bar
            ' and the point.
            patron = m_CustomPattern And &H80
            For i As Integer = 0 To 6
                If (m_CustomPattern And (1 << i)) <> 0 Then patron = patron Or (1 << (6 - i))
            Next
        Else
            If m_Value <> "" Then patron = PatronCaracter(m_Value.Substring(0, 1))
            ' DecimalOn only matters in Value mode, because in RAM mode bit7 of CustomPattern
            ' alone drives the point.
            If m_DecimalOn Then patron = patron Or &H80
        End If

        ' Geometría: margen, hueco para el punto a la derecha y desplazamiento de la cursiva.
        Dim margen As Single = 2
        Dim h As Single = Height - 2 * margen
        ' The lean across the full height is reserved out of the width, so the sheared digit stays
        ' inside the control. With factor -0.09 and h 100 this is 9 pixels.
        Dim inclin As Single = Math.Abs(m_ItalicFactor) * h
        Dim anchoPunto As Single = 0
        ' The point gets 1.3 times the segment width, at least 2.6 pixels, and gets no room at all
        ' when DecimalShow is False.
        If m_DecimalShow Then anchoPunto = Math.Max(2, m_ElementWidth) * 1.3!
        Dim w As Single = Width - 2 * margen - anchoPunto - inclin
        ' A control that is too small keeps only the cleared background.
        If w < 3 OrElse h < 5 Then Exit Sub
        ' The thickness is limited by ElementWidth, a third of the width and a fifth of the
        ' height. For example ElementWidth 10, w 30 and h 40 give t = Min(10, 10, 8) = 8.
        Dim t As Single = Math.Max(1, Math.Min(m_ElementWidth, Math.Min(w / 3, h / 5)))
        ' A negative factor moves the top to the right, so the digit starts at the margin. A
        ' positive factor moves it left, so the digit starts inclin further right.
        Dim x0 As Single = margen + If(m_ItalicFactor < 0, 0, inclin)
        Dim y0 As Single = margen
        Dim yBase As Single = y0 + h
        ' This gap shortens each segment at both ends so neighbouring hexagons do not touch.
        Dim sep As Single = Math.Max(1, t / 8)

        ' These are the centre lines of the outer segments, half a thickness inside the box.
        Dim xl As Single = x0 + t / 2, xr As Single = x0 + w - t / 2
        Dim yt As Single = y0 + t / 2, ym As Single = y0 + h / 2, yb As Single = y0 + h - t / 2

        ' The order must match the bit order, because segment i lights when bit i of patron is
        ' set.
        Dim segs()() As PointF = {
            Horizontal(xl, xr, yt, t, sep),
            Vertical(xr, yt, ym, t, sep),
            Vertical(xr, ym, yb, t, sep),
            Horizontal(xl, xr, yb, t, sep),
            Vertical(xl, ym, yb, t, sep),
            Vertical(xl, yt, ym, t, sep),
            Horizontal(xl, xr, ym, t, sep)}

        Using bLuz As New SolidBrush(m_ColorLight), bOscuro As New SolidBrush(m_ColorDark)
            For i As Integer = 0 To 6
                Dim pts() As PointF = segs(i)
                For k As Integer = 0 To pts.Length - 1
                    ' This shear leaves the bottom line fixed and moves each point in proportion
                    ' to its height above yBase. The arrays are built anew on each paint, so the
                    ' shift never accumulates.
                    pts(k).X += m_ItalicFactor * (pts(k).Y - yBase)
                Next
                ' Unlit segments are still painted, in ColorDark, rather than skipped.
                g.FillPolygon(If((patron And (1 << i)) <> 0, bLuz, bOscuro), pts)
            Next
            If m_DecimalShow Then
                Dim d As Single = Math.Min(t, anchoPunto)
                ' The point sits to the right of the digit, centred in its reserved width with its
                ' bottom on yBase, and it is not sheared.
                g.FillEllipse(If((patron And &H80) <> 0, bLuz, bOscuro), x0 + w + (anchoPunto - d) / 2, yBase - d, d, d)
            End If
        End Using
    End Sub

    ' Hexágono horizontal centrado en y, de x1 a x2.
    Private Shared Function Horizontal(ByVal x1 As Single, ByVal x2 As Single, ByVal y As Single, ByVal t As Single, ByVal sep As Single) As PointF()
        ' Each end is pulled in by sep before the pointed ends are added.
        x1 += sep : x2 -= sep
        ' The pointed ends reach t/2 past the flat edges, so adjacent segments meet at mitred
        ' corners.
        Return New PointF() {New PointF(x1, y), New PointF(x1 + t / 2, y - t / 2), New PointF(x2 - t / 2, y - t / 2),
                             New PointF(x2, y), New PointF(x2 - t / 2, y + t / 2), New PointF(x1 + t / 2, y + t / 2)}
    End Function

    ' Hexágono vertical centrado en x, de y1 a y2.
    Private Shared Function Vertical(ByVal x As Single, ByVal y1 As Single, ByVal y2 As Single, ByVal t As Single, ByVal sep As Single) As PointF()
        ' The same shrink applies vertically, so a vertical bar spans from y1 + sep to y2 - sep.
        y1 += sep : y2 -= sep
        Return New PointF() {New PointF(x, y1), New PointF(x + t / 2, y1 + t / 2), New PointF(x + t / 2, y2 - t / 2),
                             New PointF(x, y2), New PointF(x - t / 2, y2 - t / 2), New PointF(x - t / 2, y1 + t / 2)}
    End Function

End Class
