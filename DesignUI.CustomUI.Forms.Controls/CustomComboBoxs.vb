''' <summary>
''' Four owner-drawn, non-editable combo boxes that paint a preview for each entry instead of text:
''' a point marker, a dash pattern, a line thickness and a hatch fill. Each class works the same
''' way. The constructor switches to fixed-height owner drawing with an unsorted drop-down list. The
''' protected RemplitCombobox loads the entries in a fixed order, and OnDrawItem reads the entry at
''' the row index and paints it. Every row is cleared to white; a focused row then gets a light fill
''' and a thin border before the preview. The constructors never fill the list, so a derived class
''' must call RemplitCombobox.
''' </summary>
Public Class ComboxBoxPoints
    Inherits ComboBox

    ''' <summary>
    ''' Horizontal gap in pixels from the row's left edge to the marker box.
    ''' </summary>
    Private Const _iDecal = 10
    ''' <summary>
    ''' Side length in pixels of the square box that every marker is drawn in; the +5 offsets below
    ''' are half of it, which is the box centre.
    ''' </summary>
    Private Const _iTailleCarre = 10

    Public Sub New()
        MyBase.New()
        ' Owner drawing is what makes OnDrawItem run, and DropDownList stops the user typing a
        ' name that no case below would match.
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        ' Unsorted keeps the order that RemplitCombobox adds, so each index keeps pointing at the
        ' same entry.
        Me.Sorted = False
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        ' Index is -1 when there is no item to paint, for example the closed box with nothing
        ' selected, and Items(-1) would throw.
        If e.Index < 0 Then Exit Sub

        ' Entries are expected to be strings; the string picks the shape below, and a name that no
        ' case matches leaves only the background.
        Dim strShape As String = Me.Items(e.Index)
        ' The highlight rectangle is inset one pixel on each side so its border stays inside the
        ' row.
        Dim rectFond As Rectangle = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 2, e.Bounds.Height - 2)

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        'Dessine le fond
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

        'Si l'item est sélectionné, redessine le fond
        If (e.State And DrawItemState.Focus) Then
            ' Only the Focus bit triggers the highlight; the And yields a non-zero number, which
            ' converts to True.
            Using brFond As New SolidBrush(System.Drawing.Color.FromArgb(216, 228, 248)), penFond As New Pen(System.Drawing.Color.FromKnownColor(KnownColor.InactiveCaption))
                e.Graphics.FillRectangle(brFond, rectFond)
                e.Graphics.DrawRectangle(penFond, rectFond)
            End Using
        End If

        'Test la forme à dessiner
        Select Case strShape
            ' Draws an empty string, so this entry shows only the background.
            Case "Null"
                'Ne dessine rien
                e.Graphics.DrawString("", Me.Font, Brushes.Black, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2)

            Case "FullCercle"
                ' Vertical centring: for a 16-pixel row, (16 - 10) \ 2 = 3, so the 10-pixel marker
                ' spans top+3 to top+13; the \ operator is integer division, so the coordinates
                ' stay whole.
                e.Graphics.FillEllipse(Brushes.Black, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, _iTailleCarre, _iTailleCarre)

            Case "FullCarre"
                e.Graphics.FillRectangle(Brushes.Black, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, _iTailleCarre, _iTailleCarre)

            ' Two diagonals, each from one corner of the marker box to the opposite corner, drawn
            ' in the control's ForeColor rather than black.
            Case "X"
                Using penForme As New Pen(ForeColor, 2)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre)
                End Using
            ' Plus sign: a vertical line at x offset 5 and a horizontal line at y offset 5, both
            ' passing through the box centre.
            Case "Croix"
                Using penForme As New Pen(ForeColor, 2)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5)
                End Using
            ' Outline shapes use a 2-pixel pen in ForeColor, while filled shapes use solid black.
            Case "EmptyCarre"
                Using penForme As New Pen(ForeColor, 2)
                    e.Graphics.DrawRectangle(penForme, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, _iTailleCarre, _iTailleCarre)
                End Using

            Case "EmptyCercle"
                Using penForme As New Pen(ForeColor, 2)
                    e.Graphics.DrawEllipse(penForme, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, _iTailleCarre, _iTailleCarre)
                End Using

            ' Diamond through the midpoints of the box edges: top centre, right middle, bottom
            ' centre, left middle and back to the top; the joined lines form one figure for
            ' FillPath.
            Case "FullLosange"
                Using gp As New Drawing2D.GraphicsPath

                    gp.AddLine(e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5)
                    gp.AddLine(e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre)
                    gp.AddLine(e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5)
                    gp.AddLine(e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2)

                    e.Graphics.FillPath(Brushes.Black, gp)
                End Using
            ' Same four edges as the filled diamond, stroked one by one instead of as a path.
            Case "EmptyLosange"
                Using penForme As New Pen(ForeColor, 2)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal + _iTailleCarre, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre)

                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + _iTailleCarre, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5)
                    e.Graphics.DrawLine(penForme, e.Bounds.Left + _iDecal, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2 + 5, e.Bounds.Left + _iDecal + 5, e.Bounds.Top + (e.Bounds.Height - _iTailleCarre) \ 2)
                End Using

        End Select
    End Sub

    ''' <summary>
    ''' Adds the nine marker names that the Select Case recognises; nothing in this class calls it,
    ''' and calling it twice duplicates every entry.
    ''' </summary>
    Protected Sub RemplitCombobox()
        Me.Items.Add("Null")
        Me.Items.Add("FullCercle")
        Me.Items.Add("FullCarre")
        Me.Items.Add("Croix")
        Me.Items.Add("X")
        Me.Items.Add("EmptyCercle")
        Me.Items.Add("EmptyCarre")
        Me.Items.Add("FullLosange")
        Me.Items.Add("EmptyLosange")
    End Sub


End Class

Public Class ComboxBoxLineStyle
    Inherits ComboBox

    ''' <summary>
    ''' Pixel margin left and right of the sample line.
    ''' </summary>
    Private Const _iDecal = 2
    Public Sub New()
        MyBase.New()
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Sorted = False
    End Sub

    ''' <summary>
    ''' Sizes each row from the font: it measures "--" within a 1000-pixel layout width, widens the
    ''' item by that text width and makes the row one text line tall.
    ''' </summary>
    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Center

        'mesures pour réajuster
        Dim sizeString As SizeF = e.Graphics.MeasureString("--", Me.Font, 1000, format)

        e.ItemWidth += CType(sizeString.Width, Integer)
        ' The measured Single height is converted to the Integer ItemHeight.
        e.ItemHeight = sizeString.Height

    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        ' A negative index means there is no entry to draw, so the method returns before Items is
        ' read.
        If e.Index < 0 Then Exit Sub

        ' The entry string selects the dash style below.
        Dim strShape As String = Me.Items(e.Index)
        Dim rectFond As Rectangle = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 2, e.Bounds.Height - 2)

        'Dessine le fond
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

        'Si l'item est sélectionné, redessine le fond
        If (e.State And DrawItemState.Focus) Then
            Using brFond As New SolidBrush(System.Drawing.Color.FromArgb(216, 228, 248)), penFond As New Pen(System.Drawing.Color.FromKnownColor(KnownColor.InactiveCaption))
                e.Graphics.FillRectangle(brFond, rectFond)
                e.Graphics.DrawRectangle(penFond, rectFond)
            End Using
        End If

        ' One 2-pixel black pen; only its DashStyle changes per entry, so a name that no case
        ' matches keeps the default solid style.
        Dim myPenDash As New Pen(Color.Black)
        myPenDash.Width = 2

        'Test la forme à dessiner
        Select Case strShape
            Case "Solid"
                myPenDash.DashStyle = Drawing2D.DashStyle.Solid
            Case "Dash"
                myPenDash.DashStyle = Drawing2D.DashStyle.Dash
            Case "Dot"
                myPenDash.DashStyle = Drawing2D.DashStyle.Dot
            Case "DashDot"
                myPenDash.DashStyle = Drawing2D.DashStyle.DashDot
            Case "DashDotDot"
                myPenDash.DashStyle = Drawing2D.DashStyle.DashDotDot
        End Select

        ' The line runs across the row, less _iDecal on each side, at the vertical middle; for a
        ' 16-pixel row starting at y = 0 it is drawn at y = 8.
        e.Graphics.DrawLine(myPenDash, e.Bounds.Left + _iDecal, e.Bounds.Top + e.Bounds.Height \ 2, e.Bounds.Right - _iDecal, e.Bounds.Top + e.Bounds.Height \ 2)
        ' The pen is created on every paint, so it is disposed here once the line is drawn.
        myPenDash.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the five names matched in OnDrawItem in display order; nothing in this class calls it.
    ''' </summary>
    Protected Sub RemplitCombobox()
        Me.Items.Add("Solid")
        Me.Items.Add("Dash")
        Me.Items.Add("Dot")
        Me.Items.Add("DashDot")
        Me.Items.Add("DashDotDot")
    End Sub

End Class

Public Class ComboxBoxLineWidth
    Inherits ComboBox

    Private Const _iDecal = 2
    Public Sub New()
        MyBase.New()
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Sorted = False
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        ' Skips painting when there is no entry for this row.
        If e.Index < 0 Then Exit Sub

        Dim strShape As String = Me.Items(e.Index)
        Dim rectFond As Rectangle = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 2, e.Bounds.Height - 2)

        'Dessine le fond
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

        'Si l'item est sélectionné, redessine le fond
        If (e.State And DrawItemState.Focus) Then
            Using brFond As New SolidBrush(System.Drawing.Color.FromArgb(216, 228, 248)), penFond As New Pen(System.Drawing.Color.FromKnownColor(KnownColor.InactiveCaption))
                e.Graphics.FillRectangle(brFond, rectFond)
                e.Graphics.DrawRectangle(penFond, rectFond)
            End Using
        End If

        Dim myPenDash As New Pen(Color.Black)
        ' CType parses the entry as a whole number and uses it as the pen width in pixels; an
        ' entry that is not numeric throws InvalidCastException.
        myPenDash.Width = CType(strShape, Integer)

        'Test la forme à dessiner
        If CDbl(strShape) > 0 Then
            ' The line is centred vertically and inset by _iDecal from both side edges, so its
            ' thickness is the only thing that differs between rows.
            e.Graphics.DrawLine(myPenDash, e.Bounds.Left + _iDecal, e.Bounds.Top + e.Bounds.Height \ 2, e.Bounds.Right - _iDecal, e.Bounds.Top + e.Bounds.Height \ 2)
        End If
        myPenDash.Dispose()
    End Sub

    ''' <summary>
    ''' Widths 0 to 5 are stored as strings, which OnDrawItem parses back into numbers.
    ''' </summary>
    Protected Sub RemplitCombobox()
        Me.Items.Add("0")
        Me.Items.Add("1")
        Me.Items.Add("2")
        Me.Items.Add("3")
        Me.Items.Add("4")
        Me.Items.Add("5")
    End Sub
End Class

Public Class ComboxBoxHachures
    Inherits ComboBox

    Private Const _iDecal = 0
    Private Const _iLongueurCarre = 30
    Private Const _ihauteurCarre = 16
    Public Sub New()
        MyBase.New()
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Sorted = False
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        If e.Index < 0 Then Exit Sub
        ' Entries are HatchStyle values; CInt turns the boxed enum into its number, which is
        ' passed back as the pattern below.
        Dim iPattern As Integer = CInt(Me.Items(e.Index))
        Dim rectFond As Rectangle = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Width - 2, e.Bounds.Height - 2)

        ' Antialiasing smooths the diagonal and curved hatch lines.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        'Dessine le fond
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

        'Si l'item est sélectionné, redessine le fond
        If (e.State And DrawItemState.Focus) Then
            Using brFond As New SolidBrush(System.Drawing.Color.FromArgb(216, 228, 248)), penFond As New Pen(System.Drawing.Color.FromKnownColor(KnownColor.InactiveCaption))
                e.Graphics.FillRectangle(brFond, rectFond)
                e.Graphics.DrawRectangle(penFond, rectFond)
            End Using
        End If

        ' Black hatch lines on a transparent background, so the white or highlighted row shows
        ' between the lines.
        Dim hbHachure As New Drawing2D.HatchBrush(iPattern, Color.Black, Color.Transparent)

        ' The border and the hatch share a rectangle inset 2 pixels on every side; for a 20 by 16
        ' row at the origin, that rectangle runs from 2,2 to 18,14.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)
        e.Graphics.FillRectangle(hbHachure, e.Bounds.Left + 2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)
        ' Each paint creates its own brush, so it is disposed right after the fill.
        hbHachure.Dispose()
    End Sub

    ''' <summary>
    ''' Adds 33 hatch styles as enum values rather than strings; the preview shows only the pattern,
    ''' never its name.
    ''' </summary>
    Protected Sub RemplitCombobox()
        Me.Items.Add(Drawing2D.HatchStyle.Horizontal)
        Me.Items.Add(Drawing2D.HatchStyle.Vertical)
        Me.Items.Add(Drawing2D.HatchStyle.ForwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.BackwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.Cross)
        Me.Items.Add(Drawing2D.HatchStyle.DiagonalCross)
        Me.Items.Add(Drawing2D.HatchStyle.Percent10)
        Me.Items.Add(Drawing2D.HatchStyle.Percent25)
        Me.Items.Add(Drawing2D.HatchStyle.Percent50)
        Me.Items.Add(Drawing2D.HatchStyle.Percent75)
        Me.Items.Add(Drawing2D.HatchStyle.Percent90)
        Me.Items.Add(Drawing2D.HatchStyle.LightDownwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.LightUpwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.DarkDownwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.DarkUpwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.WideDownwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.WideUpwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.LightVertical)
        Me.Items.Add(Drawing2D.HatchStyle.LightHorizontal)
        Me.Items.Add(Drawing2D.HatchStyle.NarrowVertical)
        Me.Items.Add(Drawing2D.HatchStyle.NarrowHorizontal)
        Me.Items.Add(Drawing2D.HatchStyle.DarkVertical)
        Me.Items.Add(Drawing2D.HatchStyle.DarkHorizontal)
        Me.Items.Add(Drawing2D.HatchStyle.DashedDownwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.DashedUpwardDiagonal)
        Me.Items.Add(Drawing2D.HatchStyle.DashedHorizontal)
        Me.Items.Add(Drawing2D.HatchStyle.DashedVertical)
        Me.Items.Add(Drawing2D.HatchStyle.SmallConfetti)
        Me.Items.Add(Drawing2D.HatchStyle.LargeConfetti)
        Me.Items.Add(Drawing2D.HatchStyle.ZigZag)
        Me.Items.Add(Drawing2D.HatchStyle.Wave)
        Me.Items.Add(Drawing2D.HatchStyle.DiagonalBrick)
        Me.Items.Add(Drawing2D.HatchStyle.HorizontalBrick)
    End Sub

End Class
