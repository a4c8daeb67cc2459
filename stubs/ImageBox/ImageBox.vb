' Stand-in for the ImageBox control (Cyotek.Windows.Forms), which no package registry here serves.
' It holds only the members that GestorDoc calls: it draws Image at Zoom per cent, steps through
' ZoomLevels, fits and centres the image, scrolls where the image is larger than the control, and
' draws Text over the image at TextAlign.

''' <summary>
''' The zoom levels, in per cent, that ZoomIn and ZoomOut step through, kept in ascending order.
''' </summary>
Public Class ZoomLevelCollection
    Inherits List(Of Integer)

    Public Sub New(levels As IEnumerable(Of Integer))
        MyBase.New(levels.Distinct().OrderBy(Function(n) n))
    End Sub
End Class

Public Class ImageBox
    Inherits ScrollableControl

    Private _image As Image
    Private _zoom As Integer = 100
    Private _textAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private _borderStyle As BorderStyle = BorderStyle.FixedSingle

    Public Property ZoomLevels As New ZoomLevelCollection(New Integer() {10, 25, 50, 75, 100, 150, 200, 300, 400})
    Public Property GridColor As Color = Color.Gainsboro
    Public Property GridColorAlternate As Color = Color.White

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                 ControlStyles.UserPaint Or ControlStyles.Selectable, True)
        AutoScroll = True
    End Sub

    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = value
            AjustarScroll()
        End Set
    End Property

    Public Property Zoom As Integer
        Get
            Return _zoom
        End Get
        Set(value As Integer)
            _zoom = Math.Max(1, value)
            AjustarScroll()
        End Set
    End Property

    Public Property TextAlign As ContentAlignment
        Get
            Return _textAlign
        End Get
        Set(value As ContentAlignment)
            _textAlign = value
            Invalidate()
        End Set
    End Property

    Public Property BorderStyle As BorderStyle
        Get
            Return _borderStyle
        End Get
        Set(value As BorderStyle)
            _borderStyle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>Moves to the next zoom level above the current zoom, if there is one.</summary>
    Public Sub ZoomIn()
        For Each nivel In ZoomLevels
            If nivel > _zoom Then
                Zoom = nivel
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Moves to the next zoom level below the current zoom, if there is one.</summary>
    Public Sub ZoomOut()
        For Each nivel In Enumerable.Reverse(ZoomLevels)
            If nivel < _zoom Then
                Zoom = nivel
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Picks the zoom that shows the whole image inside the control.</summary>
    Public Sub ZoomToFit()
        If _image Is Nothing Then Return
        Zoom = CInt(Math.Floor(Math.Min(ClientSize.Width / _image.Width, ClientSize.Height / _image.Height) * 100))
    End Sub

    ''' <summary>Scrolls so that the centre of the image is in the centre of the view.</summary>
    Public Sub CenterToImage()
        Dim tamaño = TamañoEscalado()
        AutoScrollPosition = New Point((tamaño.Width - ClientSize.Width) \ 2, (tamaño.Height - ClientSize.Height) \ 2)
        Invalidate()
    End Sub

    Private Function TamañoEscalado() As Size
        If _image Is Nothing Then Return Size.Empty
        Return New Size(CInt(_image.Width * _zoom / 100), CInt(_image.Height * _zoom / 100))
    End Function

    Private Sub AjustarScroll()
        AutoScrollMinSize = TamañoEscalado()
        Invalidate()
    End Sub

    ''' <summary>The image's place in the view: centred where it is smaller than the control, else scrolled.</summary>
    Private Function AreaImagen() As Rectangle
        Dim tamaño = TamañoEscalado()
        Dim x = If(tamaño.Width < ClientSize.Width, (ClientSize.Width - tamaño.Width) \ 2, AutoScrollPosition.X)
        Dim y = If(tamaño.Height < ClientSize.Height, (ClientSize.Height - tamaño.Height) \ 2, AutoScrollPosition.Y)
        Return New Rectangle(New Point(x, y), tamaño)
    End Function

    Protected Overrides Sub OnScroll(se As ScrollEventArgs)
        MyBase.OnScroll(se)
        Invalidate()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.Clear(BackColor)
        If _image IsNot Nothing Then
            Dim area = AreaImagen()
            ' The checkerboard shows through transparent parts of the image.
            Using cuadros As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeCheckerBoard, GridColor, GridColorAlternate)
                e.Graphics.FillRectangle(cuadros, area)
            End Using
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            e.Graphics.DrawImage(_image, area)
        End If
        If Text <> "" Then
            ' ContentAlignment values are powers of two: three columns in each group of four bits.
            Dim posicion = CInt(Math.Log(_textAlign, 2))
            Using formato As New StringFormat With {.Alignment = CType(posicion Mod 4, StringAlignment), .LineAlignment = CType(posicion \ 4, StringAlignment)},
                  pincel As New SolidBrush(ForeColor)
                e.Graphics.DrawString(Text, Font, pincel, ClientRectangle, formato)
            End Using
        End If
        If _borderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
        MyBase.OnPaint(e)
    End Sub
End Class
