' An owner-drawn Windows Forms menu item that paints its own gradient left margin, background,
' rounded selection highlight, check or radio glyph, text, shortcut and optional bitmap.
' Constructors store the bitmap, make its top-left pixel colour transparent, then call
' InitBaseValue, which sets the default colours and turns on OwnerDraw so the framework calls
' OnMeasureItem for the size and OnDrawItem for the painting. Both methods use Marge as the item
' height and as the width of the left margin. An item whose Text is exactly "-" is treated as a
' separator. Helpers choose brushes from the DrawItemState bits and return new brushes that the
' caller disposes.
Imports System.Drawing.Drawing2D


Public Class CustomMenuItem
    Inherits System.Windows.Forms.MenuItem
#Region "Public Properties"
    ''' <summary>
    ''' Used both to measure the text in OnMeasureItem and to draw it in OnDrawItem; InitBaseValue
    ''' sets it to the system menu font.
    ''' </summary>
    Private _Font As Font
    <System.ComponentModel.Description("La police de caractères du texte")> _
    Public Shadows Property Font() As Font
        Get
            Return Me._Font
        End Get
        Set(ByVal Value As Font)
            Me._Font = Value
        End Set
    End Property
    ''' <summary>
    ''' Drawn in the left margin, offset by _iDecal from the item's corner; left Nothing, no image
    ''' is drawn.
    ''' </summary>
    Private _Bitmap As Bitmap

    <System.ComponentModel.Description("Le bitmap qui apparait à gauche du menu")> _
    Public Property Bitmap() As Bitmap
        Get
            Return Me._Bitmap
        End Get
        Set(ByVal Value As Bitmap)
            Me._Bitmap = Value
        End Set
    End Property
    Private _BackColor As Color
    <System.ComponentModel.Description("La couleur de fond du menu")> _
    Public Shadows Property BackColor() As Color
        Get
            Return Me._BackColor
        End Get
        Set(ByVal Value As Color)
            Me._BackColor = Value
        End Set
    End Property
    Private _TextColor As Color
    <System.ComponentModel.Description("La couleur du texte du menu")> _
    Public Shadows Property TextColor() As Color
        Get
            Return Me._TextColor
        End Get
        Set(ByVal Value As Color)
            Me._TextColor = Value
        End Set
    End Property
    Private _SelectedColor As Color
    <System.ComponentModel.Description("La couleur du fond quand le menu est sélectionné")> _
    Public Property SelectedColor() As Color
        Get
            Return Me._SelectedColor
        End Get
        Set(ByVal Value As Color)
            Me._SelectedColor = Value
        End Set
    End Property
    Private _SelectedBorderColor As Color
    <System.ComponentModel.Description("La couleur du cadre quand le menu est sélectionné")> _
    Public Property SelectedBorderColor() As Color
        Get
            Return Me._SelectedBorderColor
        End Get
        Set(ByVal Value As Color)
            Me._SelectedBorderColor = Value
        End Set
    End Property
    Private _SelectedTextColor As Color
    <System.ComponentModel.Description("La couleur du texte quand le menu est sélectionné")> _
    Public Property SelectedTextColor() As Color
        Get
            Return Me._SelectedTextColor
        End Get
        Set(ByVal Value As Color)
            Me._SelectedTextColor = Value
        End Set
    End Property
    Private _MargeColorLeft As Color
    <System.ComponentModel.Description("La premiere couleur du dégardé de la marge de gauche")> _
    Public Property MargeColorLeft() As Color
        Get
            Return Me._MargeColorLeft
        End Get
        Set(ByVal Value As Color)
            Me._MargeColorLeft = Value
        End Set
    End Property
    Private _MargeColorRight As Color
    <System.ComponentModel.Description("La deuxième couleur du dégradé de la marge de gauche")> _
    Public Property MargeColorRight() As Color
        Get
            Return Me._MargeColorRight
        End Get
        Set(ByVal Value As Color)
            Me._MargeColorRight = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept only as a record: the setter applies it to the bitmap at once.
    ''' </summary>
    Private _TransparentColor As Color
    <System.ComponentModel.Description("La couleur de transparence du bitmap")> _
    Public Property TransparentColor() As Color
        Get
            Return Me._TransparentColor
        End Get
        Set(ByVal Value As Color)
            Me._TransparentColor = Value
            ' The stored bitmap is changed in place, so Bitmap must already be assigned; setting
            ' Bitmap afterwards does not reapply this colour.
            Me._Bitmap.MakeTransparent(Me._TransparentColor)
        End Set
    End Property
    ''' <summary>
    ''' Serves as both the row height and the margin width; a square of this size holds the check
    ''' box and the bitmap area.
    ''' </summary>
    Private _iMarge As Int32
    <System.ComponentModel.Description("La taille en pixels de la marge de gauche")> _
    Public Property Marge() As Int32
        Get
            Return Me._iMarge
        End Get
        Set(ByVal Value As Int32)
            Me._iMarge = Value
        End Set
    End Property
    Private _sHelpText As String
    <System.ComponentModel.Description("Le texte d'aide du menu")> _
    Public Property HelpText() As String
        Get
            Return Me._sHelpText
        End Get
        Set(ByVal Value As String)
            Me._sHelpText = Value
        End Set
    End Property
    Public Tag As String = ""
#End Region
#Region "Drawing Functions"
    ''' <summary>
    ''' One shared spacing value: the separator height, the gap before the shortcut, the separator
    ''' line inset and the bitmap offset.
    ''' </summary>
    Const _iDecal As Int32 = 4
    'Le dessin du menu
    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        ' Width is the measured text width plus 8, plus Marge, plus the shortcut width when shown;
        ' for example text of 60 px with Marge 24 gives 92, and a " Ctrl+S" shortcut measuring 40
        ' px adds 4 + 40 for 136. Height is Marge.
        MyBase.OnMeasureItem(e)
        If Me.IsParent Then
            'Menu principal
            ' on fait rien : le cas n'existe pas chez microsoft
        End If
        ' Separators get a 4-pixel height and return before any width is measured, so their width
        ' is whatever the base call left.
        If Me.Text = "-" Then 'Séparateur
            e.ItemHeight = _iDecal
            Return
        End If
        ' With the prefix shown, an ampersand is measured as an underline on the next letter
        ' rather than as a character, matching how OnDrawItem draws the text.
        Dim sf As New System.Drawing.StringFormat()
        'on format le text pour prendre en compte le & et le hotkey
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        'on calcul la largeur du texte
        e.ItemWidth = CInt(e.Graphics.MeasureString(Me.Text, Me.Font, 1000, sf).Width) + 8
        'on ajoute la taille de la marge 
        e.ItemWidth += Marge
        'on compte le shortcut si necessaire
        If (Not Me.Shortcut = Shortcut.None And Me.ShowShortcut) Then
            e.ItemWidth += _iDecal + CInt(e.Graphics.MeasureString(" " + ShortCutText, Me.Font).Width)
        End If
        'on change la hauteur de l'objet
        e.ItemHeight = Marge
    End Sub
    'le dessin
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Paints in layers: margin and background, or the highlight when selected and enabled;
        ' then the check glyph, the text, the right-aligned shortcut, and finally the bitmap on
        ' top. rectFirst is the Marge square at the left, rectTxt the rest of the row, and
        ' rectBack the whole item less 2 px so the border stays inside the bounds.
        MyBase.OnDrawItem(e)
        If Me.IsParent Then
        End If
        'Declaration des vaiables utilisées pour les rectangles 
        Dim rectFirst As RectangleF, rectBack As System.Drawing.Rectangle, rectTxt As RectangleF
        ' Created before the separator branch and disposed on both exit paths.
        Dim lgbFirstMarge As LinearGradientBrush
        Dim lgbBackItem As LinearGradientBrush
        Dim sf As StringFormat
        ' rectangle de gauche
        rectFirst = New RectangleF(e.Bounds.Left, e.Bounds.Top, Me.Marge, Me.Marge)
        'rectangle du fond
        rectTxt = New RectangleF(e.Bounds.Left + Me.Marge, e.Bounds.Top, e.Bounds.Width - Me.Marge, Me.Marge)
        'rectangle du cadre
        rectBack = New System.Drawing.Rectangle(e.Bounds.Left, e.Bounds.Top, e.Bounds.Width - 2, e.Bounds.Height - 2)
        'brush pour le fond de la marge de gauche
        lgbFirstMarge = New LinearGradientBrush(rectFirst, Me.MargeColorLeft, Me.MargeColorRight, LinearGradientMode.Horizontal)
        ' On s'occupe maintenant des dessins
        If (Me.Text = "-") Then
            'separateur
            e.Graphics.FillRectangle(lgbFirstMarge, rectFirst) 'on dessine la marge de gauche
            Using bBack As SolidBrush = getCurrentBackColor(e.State)
                e.Graphics.FillRectangle(bBack, rectTxt) 'on dessine le fond
            End Using
            'on dessine le trait de séparation 
            Using pSep As New Pen(Me.MargeColorRight)
                ' The line runs across the vertical middle, inset by 4 on each side; with left 0,
                ' width 150, height 4 and Marge 24 it goes from x=28 to x=146 at top+2.
                e.Graphics.DrawLine( _
                            pSep _
                        , e.Bounds.Left + Me.Marge + _iDecal _
                        , e.Bounds.Top + CInt(e.Bounds.Height / 2) _
                        , e.Bounds.Left + e.Bounds.Width - _iDecal _
                        , e.Bounds.Top + CInt(e.Bounds.Height / 2))
            End Using
            lgbFirstMarge.Dispose()
            Return
        End If
        ' A disabled item never gets the highlight, even when selected; it falls through to the
        ' plain margin and background.
        If Me.IsSelected(e.State) And (Not Me.IsDisabled(e.State)) Then
            'Si l'objet est sélectionné et pas inactif
            'On fait le dégradé du fond
            Using bSel As SolidBrush = getCurrentBackColor(e.State)
                ' The gradient runs from transparent at the top to SelectedColor at the bottom and
                ' covers the whole row, margin included. The solid brush is only read for its
                ' colour, so disposing it does not affect the gradient brush.
                lgbBackItem = New LinearGradientBrush(rectBack, Color.Transparent, bSel.Color, LinearGradientMode.Vertical)
            End Using
            'On l'applique (méthode GetRoundedRectangle) 
            e.Graphics.FillPath(lgbBackItem, GetRoundedRectangle(rectBack))
            lgbBackItem.Dispose()
            'On met le cadre
            Using pBorder As New Pen(Me.SelectedBorderColor)
                e.Graphics.DrawPath(pBorder, GetRoundedRectangle(rectBack))
            End Using

        Else
            e.Graphics.FillRectangle(lgbFirstMarge, rectFirst) 'on dessine la marge de gauche
            Using bBack As SolidBrush = getCurrentBackColor(e.State)
                e.Graphics.FillRectangle(bBack, rectTxt) 'on dessine le fond
            End Using
        End If
        ' A checked item gets a rounded box of Marge-4 pixels (20x20 by default) at left+1, top+1,
        ' filled with SelectedColor and outlined, and then the glyph is drawn over it.
        If (e.State And DrawItemState.Checked) = DrawItemState.Checked Then
            Using bCheckBack As New SolidBrush(Me.SelectedColor)
                e.Graphics.FillPath(bCheckBack, GetRoundedRectangle(New System.Drawing.Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, Me.Marge - 4, Me.Marge - 4)))
            End Using
            Using pCheck As New Pen(Me.SelectedBorderColor)
                e.Graphics.DrawPath(pCheck, GetRoundedRectangle(New System.Drawing.Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, Me.Marge - 4, Me.Marge - 4)))
            End Using
            If Me.RadioCheck Then
                ' The glyph bitmap is built anew on each paint, and this Using disposes it.
                Using bmpRadio As Bitmap = Me.RadioBitmap
                    e.Graphics.DrawImage(bmpRadio, e.Bounds.Left, e.Bounds.Top) 'radio
                End Using
            Else
                Using bmpCheck As Bitmap = Me.CheckBitmap
                    e.Graphics.DrawImage(bmpCheck, e.Bounds.Left, e.Bounds.Top) 'check
                End Using
            End If
        End If


        'On dessine le texte
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        ' le rectangle du text est défini par rapport au point suivant
        Dim g As RectangleF = RectangleF.Empty
        g.X = rectTxt.X + 4
        g.Y = rectTxt.Y
        g.Width = rectTxt.Width - 4
        g.Height = rectTxt.Height
        ' One brush serves both the text and the shortcut and is disposed once both are drawn.
        Dim bText As System.Drawing.Brush = getCurrentTextColor(e.State)
        e.Graphics.DrawString(Me.Text, Me.Font, bText, g, sf)
        'on traite le shortcut 
        If (Not Me.Shortcut = Shortcut.None And Me.ShowShortcut) Then
            ' Reusing the same rectangle with far alignment pushes the shortcut to the right edge
            ' while the text stays on the left.
            sf.Alignment = StringAlignment.Far
            e.Graphics.DrawString(Me.ShortCutText, Me.Font, bText, g, sf)
        End If
        bText.Dispose()
        ' When selected, a greyed copy is drawn at the usual offset and the real image 1 px up and
        ' to the left, giving a shadow effect. When disabled, only the greyed copy is drawn, on
        ' MargeColorRight.
        If Not (Me.Bitmap Is Nothing) Then
            'On dessine le bitmap
            If Me.IsDisabled(e.State) = False Then
                'si le menu est enabled
                If Me.IsSelected(e.State) Then
                    'on assombrie le bitmap si l'objet est sélectionner
                    ControlPaint.DrawImageDisabled(e.Graphics, Me.Bitmap, e.Bounds.Left + _iDecal, e.Bounds.Top + _iDecal, Me.MargeColorRight)
                    e.Graphics.DrawImage(Me.Bitmap, e.Bounds.Left + _iDecal - 1, e.Bounds.Top + _iDecal - 1)   'on affiche le bitmap gràce à la méthode Bitmap.MakeTransparent
                Else
                    e.Graphics.DrawImage(Me.Bitmap, e.Bounds.Left + _iDecal, e.Bounds.Top + _iDecal)
                End If
            Else : ControlPaint.DrawImageDisabled(e.Graphics, Me.Bitmap, e.Bounds.Left + _iDecal, e.Bounds.Top + _iDecal, Me.MargeColorRight)
            End If
        End If
        lgbFirstMarge.Dispose()
    End Sub
#End Region
#Region "Helper Functions"

    ''' <summary>
    ''' Does not touch Bitmap or TransparentColor, so the values the constructors set before calling
    ''' it survive. OwnerDraw = True is what makes the drawing overrides run at all.
    ''' </summary>
    Protected Sub InitBaseValue()
        'Definition des valeurs par défaut de la Class
        Me.Font = System.Windows.Forms.SystemInformation.MenuFont
        Me.BackColor = Color.White
        Me.TextColor = Color.Black
        Me.SelectedColor = Color.FromArgb(220, 240, 245)
        Me.SelectedBorderColor = Color.FromArgb(170, 215, 235)
        Me.SelectedTextColor = Color.Black
        Me.MargeColorLeft = Color.White
        Me.MargeColorRight = Color.FromArgb(215, 220, 230)
        Me.Marge = 24
        Me.OwnerDraw = True
    End Sub

    ''' <summary>
    ''' Disabled takes precedence over selected, so a disabled item always uses the system grey
    ''' text. Each call returns a new brush that the caller must dispose.
    ''' </summary>
    Protected Function getCurrentTextColor( _
            ByVal State As DrawItemState _
            ) As System.Drawing.Brush
        If Me.IsDisabled(State) Then
            Return New SolidBrush(System.Drawing.SystemColors.GrayText)
        End If
        If Me.IsSelected(State) Then
            Return New SolidBrush(Me.SelectedTextColor)
        End If
        Return New SolidBrush(Me.TextColor)
    End Function

    ''' <summary>
    ''' A disabled item gets BackColor even when selected, which agrees with OnDrawItem skipping the
    ''' highlight. Each call returns a new brush for the caller to dispose.
    ''' </summary>
    Protected Function getCurrentBackColor( _
            ByVal State As DrawItemState _
        ) As System.Drawing.SolidBrush
        If Me.IsDisabled(State) Then
            Return New SolidBrush(Me.BackColor)
        End If
        If Me.IsSelected(State) Then
            Return New SolidBrush(Me.SelectedColor)
        End If
        Return New SolidBrush(Me.BackColor)

    End Function

    ''' <summary>
    ''' Returns an empty string when there is no shortcut or it is hidden; otherwise the Keys
    ''' converter gives text such as "Ctrl+S" for Shortcut.CtrlS.
    ''' </summary>
    Protected ReadOnly Property ShortCutText() As String
        Get
            If (Me.Shortcut = Shortcut.None Or Me.ShowShortcut = False) Then
                Return ""
            End If
            Return System.ComponentModel.TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(Me.Shortcut, Keys))
        End Get
    End Property

    ''' <summary>
    ''' Builds a Marge-by-Marge bitmap with the system check glyph centred in it. For Marge 24 and a
    ''' 13x13 check size, (24-13)/2 = 5.5 rounds to 6 on conversion to Integer.
    ''' </summary>
    Protected ReadOnly Property CheckBitmap() As System.Drawing.Bitmap
        Get
            Dim sMenu As Size = SystemInformation.MenuCheckSize

            Dim bCheck As New Bitmap(Me.Marge, Me.Marge)

            Dim gCheck As Graphics = Graphics.FromImage(bCheck)

            ' The glyph goes on white, as on Windows; under Mono its ground stays transparent
            ' black, and the removal below would take the black mark with it.
            gCheck.Clear(Color.White)
            ControlPaint.DrawMenuGlyph(gCheck, New Rectangle((Me.Marge - sMenu.Width) / 2, (Me.Marge - sMenu.Height) / 2, sMenu.Width, sMenu.Height), System.Windows.Forms.MenuGlyph.Checkmark)
            ' The pixel at the corner of the glyph area still holds the white background, so only
            ' that colour is made transparent and the mark is kept.
            bCheck.MakeTransparent(bCheck.GetPixel((Me.Marge - sMenu.Width) / 2, (Me.Marge - sMenu.Height) / 2))
            gCheck.Dispose()
            Return bCheck
        End Get
    End Property
    ''' <summary>
    ''' Same construction as CheckBitmap, with the bullet glyph used for radio-check items; the
    ''' caller disposes the result.
    ''' </summary>
    Protected ReadOnly Property RadioBitmap() As System.Drawing.Bitmap
        Get
            Dim sMenu As Size = SystemInformation.MenuCheckSize

            Dim bCheck As New Bitmap(Me.Marge, Me.Marge)

            Dim gCheck As Graphics = Graphics.FromImage(bCheck)

            gCheck.Clear(Color.White)
            ControlPaint.DrawMenuGlyph(gCheck, New Rectangle((Me.Marge - sMenu.Width) / 2, (Me.Marge - sMenu.Height) / 2, sMenu.Width, sMenu.Height), System.Windows.Forms.MenuGlyph.Bullet)

            bCheck.MakeTransparent(bCheck.GetPixel((Me.Marge - sMenu.Width) / 2, (Me.Marge - sMenu.Height) / 2))
            gCheck.Dispose()
            Return bCheck
        End Get
    End Property
    ''' <summary>
    ''' Tests only the Selected bit, whatever other state flags are set. Being the default property,
    ''' it can also be reached by indexing the item with a state.
    ''' </summary>
    Default Protected Overloads ReadOnly Property IsSelected( _
            ByVal State As System.Windows.Forms.DrawItemState _
        ) As Boolean
        Get
            Return (State And DrawItemState.Selected) = DrawItemState.Selected
        End Get
    End Property

    ''' <summary>
    ''' Tests only the Disabled bit; both paint methods and both brush helpers rely on it.
    ''' </summary>
    Protected Overloads ReadOnly Property IsDisabled( _
            ByVal State As System.Windows.Forms.DrawItemState _
        ) As Boolean
        Get
            Return (State And DrawItemState.Disabled) = DrawItemState.Disabled
        End Get
    End Property

#End Region


#Region "Constructors"

    ''' <summary>
    ''' Without a bitmap, Bitmap stays Nothing and the bitmap drawing step is skipped.
    ''' </summary>
    Public Sub New()
        InitBaseValue()
    End Sub

    Public Sub New( _
            ByVal text As String _
        )
        MyBase.New(text)
        InitBaseValue()
    End Sub

    ''' <summary>
    ''' Bitmap is assigned before TransparentColor because the setter changes the stored bitmap,
    ''' which is the caller's own instance. Its top-left pixel is taken as the background colour.
    ''' </summary>
    Public Sub New( _
            ByVal text As String, _
            ByVal bitmapA As Bitmap _
        )
        MyBase.New(text)
        Me.Bitmap = bitmapA
        If (Not Me.Bitmap Is Nothing) Then
            Me.TransparentColor = bitmapA.GetPixel(0, 0)
        End If
        InitBaseValue()
    End Sub

    ''' <summary>
    ''' Same as the text-and-bitmap constructor, but also passes the click handler to the base
    ''' MenuItem.
    ''' </summary>
    Public Sub New( _
            ByVal menuText As String, _
            ByVal HandlerClick As System.EventHandler, _
            ByVal bitmapA As Bitmap _
        )
        MyBase.New(menuText, HandlerClick)
        Me.Bitmap = bitmapA
        If (Not Me.Bitmap Is Nothing) Then
            Me.TransparentColor = bitmapA.GetPixel(0, 0)
        End If
        InitBaseValue()
    End Sub
#End Region
End Class
