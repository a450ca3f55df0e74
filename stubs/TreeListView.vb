' Stands in for the HybridTools.Forms tree-list controls (ContainerListView, TreeListView,
' TreeListNode, ToggleColumnHeader and their collections), outside code that no package registry
' serves. Only the members FENVITEC uses, written from its calls.
Namespace HybridTools.Forms

    ''' <summary>How a column's width is set. FENVITEC uses only 0: the width is the column's Width.</summary>
    Public Enum ColumnScaleStyle
        Slide = 0
    End Enum

    ''' <summary>A column of the list and its header cell.</summary>
    Public Class ToggleColumnHeader
        Public Property Text As String
        Public Property TextAlign As HorizontalAlignment
        Public Property Width As Integer = 90
        Public Property Index As Integer
        ''' <summary>Set while the mouse is over the header cell, which is then painted in ColumnTrackColor.</summary>
        Public Property Hovered As Boolean
        ''' <summary>Set while the header cell is held down.</summary>
        Public Property Pressed As Boolean
        ''' <summary>A selected column is painted in ColumnSortColor.</summary>
        Public Property Selected As Boolean
        Public Property Visible As Boolean = True
        Public Property Image As Image
        Public Property ScaleStyle As ColumnScaleStyle
    End Class

    Public Class TreeListViewEventArgs
        Inherits EventArgs
        Public ReadOnly Property Node As TreeListNode
        Public Sub New(ByVal noeud As TreeListNode)
            Node = noeud
        End Sub
    End Class

    ''' <summary>A row of the tree: Text in the first column, SubItems in the next ones, child Nodes below it.</summary>
    Public Class TreeListNode
        Friend collection As TreeListNodeCollection
        Friend deplie As Boolean
        Private _index As Integer

        Public Sub New()
            Nodes = New TreeListNodeCollection(Me, Nothing)
        End Sub

        Public Property Text As String = ""
        Public Property Tag As Object
        ''' <summary>Row fill; Transparent or empty leaves the list's background.</summary>
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property CheckBox As Boolean
        Public Property Checked As Boolean
        Public Property Focused As Boolean
        Public Property Hovered As Boolean
        Public Property Selected As Boolean
        ''' <summary>When True the sub-items take the node's font and colour, else the list's.</summary>
        Public Property UseItemStyleForSubItems As Boolean = True
        Public Property ImageIndex As Integer = -1
        Public Property StateImageIndex As Integer = -1
        Public ReadOnly Property Nodes As TreeListNodeCollection
        Public ReadOnly Property SubItems As New List(Of String)

        Public Property Index As Integer
            Get
                Return If(collection Is Nothing, _index, collection.IndexOf(Me))
            End Get
            Set(ByVal value As Integer)
                _index = value
            End Set
        End Property

        Public ReadOnly Property Parent As TreeListNode
            Get
                Return collection?.proprietaire
            End Get
        End Property

        Public ReadOnly Property IsExpanded As Boolean
            Get
                Return deplie
            End Get
        End Property

        Friend ReadOnly Property Niveau As Integer
            Get
                Return If(Parent Is Nothing, 0, Parent.Niveau + 1)
            End Get
        End Property

        ''' <summary>The list that shows this node, if its root node is in one.</summary>
        Friend ReadOnly Property Vue As TreeListView
            Get
                Return If(Parent Is Nothing, collection?.vue, Parent.Vue)
            End Get
        End Property

        Friend Sub Basculer()
            deplie = Not deplie
            Vue?.Rafraichir()
        End Sub
    End Class

    ''' <summary>The child nodes of a node, or the root nodes of a list.</summary>
    Public Class TreeListNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of TreeListNode)
        Friend ReadOnly proprietaire As TreeListNode
        Friend ReadOnly vue As TreeListView

        Friend Sub New(ByVal proprietaire As TreeListNode, ByVal vue As TreeListView)
            Me.proprietaire = proprietaire
            Me.vue = vue
        End Sub

        Public Sub AddRange(ByVal noeuds As TreeListNode())
            For Each n In noeuds
                Add(n)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TreeListNode)
            item.collection?.Remove(item)
            item.collection = Me
            MyBase.InsertItem(index, item)
            Changer()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).collection = Nothing
            MyBase.RemoveItem(index)
            Changer()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each n In Me
                n.collection = Nothing
            Next
            MyBase.ClearItems()
            Changer()
        End Sub

        Private Sub Changer()
            Dim v = If(vue, proprietaire.Vue)
            If v IsNot Nothing Then v.Rafraichir()
        End Sub
    End Class

    ''' <summary>The rows the tree shows: every node whose parents are all expanded.</summary>
    Public Class TreeListItemCollection
        Private ReadOnly vue As TreeListView

        Friend Sub New(ByVal vue As TreeListView)
            Me.vue = vue
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return vue.Lignes().Count
            End Get
        End Property

        Public Sub Clear()
            vue.Nodes.Clear()
        End Sub
    End Class

    ''' <summary>A list with a header row of columns.</summary>
    Public MustInherit Class ContainerListView
        Inherits Control
        Public ReadOnly Property Columns As New List(Of ToggleColumnHeader)
    End Class

    ''' <summary>
    ''' Shows its nodes as rows, one column per header, the sub-items of a node in the columns after
    ''' the first. A click on a node's +/- box expands or collapses it, a click elsewhere on a row
    ''' selects it and raises AfterSelect. A vertical scrollbar appears when the rows overflow.
    ''' </summary>
    Public Class TreeListView
        Inherits ContainerListView

        Public Event AfterSelect(ByVal sender As Object, ByVal e As TreeListViewEventArgs)

        Private WithEvents barre As New VScrollBar With {.Visible = False}
        ' barre.Visible reads False while the list itself is not shown, so this holds whether
        ' the rows scroll.
        Private defile As Boolean
        Private _selection As TreeListNode
        Private survol As TreeListNode
        Private _itemHeight As Integer = 18
        Private _headerStyle As ColumnHeaderStyle = ColumnHeaderStyle.Clickable
        Private _borderStyle As BorderStyle = BorderStyle.Fixed3D

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Nodes = New TreeListNodeCollection(Nothing, Me)
            Items = New TreeListItemCollection(Me)
            Controls.Add(barre)
        End Sub

        Public Property BackColor2 As Color
        Public Property ColumnSortColor As Color
        Public Property ColumnTrackColor As Color
        Public Property GridLineColor As Color
        Public Property RowSelectColor As Color = SystemColors.Highlight
        Public Property RowTrackColor As Color
        Public Property AllowToggleOnDoubleClick As Boolean = True
        Public Property GridLines As Boolean
        ''' <summary>When True the selected row is painted only while the list has the focus.</summary>
        Public Property HideSelection As Boolean = True
        Public Property LabelEdit As Boolean
        Public Property RowTracking As Boolean = True
        Public Property ShowLines As Boolean
        ''' <summary>When True root nodes get a +/- box and lines, else only their children do.</summary>
        Public Property ShowRootLines As Boolean
        Public Property Activation As ItemActivation
        Public Property Indent As Integer = 19
        ''' <summary>Shown on a right click on the header.</summary>
        Public Property HeaderMenu As ContextMenuStrip
        ''' <summary>Shown on a right click on a row.</summary>
        Public Property ItemMenu As ContextMenuStrip
        Public Property SmallImageList As ImageList
        Public Property StateImageList As ImageList
        Public ReadOnly Property Nodes As TreeListNodeCollection
        Public ReadOnly Property Items As TreeListItemCollection

        Public Property ItemHeight As Integer
            Get
                Return _itemHeight
            End Get
            Set(ByVal value As Integer)
                _itemHeight = value
                Rafraichir()
            End Set
        End Property

        Public Property HeaderStyle As ColumnHeaderStyle
            Get
                Return _headerStyle
            End Get
            Set(ByVal value As ColumnHeaderStyle)
                _headerStyle = value
                Rafraichir()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As BorderStyle)
                _borderStyle = value
                Rafraichir()
            End Set
        End Property

        Public Property SelectedNode As TreeListNode
            Get
                Return _selection
            End Get
            Set(ByVal value As TreeListNode)
                If value Is _selection Then Return
                If _selection IsNot Nothing Then
                    _selection.Selected = False
                    _selection.Focused = False
                End If
                _selection = value
                Invalidate()
                If value IsNot Nothing Then
                    value.Selected = True
                    value.Focused = True
                    RaiseEvent AfterSelect(Me, New TreeListViewEventArgs(value))
                End If
            End Set
        End Property

        Public Sub ExpandAll()
            Deplier(Nodes)
            Rafraichir()
        End Sub

        Private Sub Deplier(ByVal noeuds As TreeListNodeCollection)
            For Each n In noeuds
                n.deplie = True
                Deplier(n.Nodes)
            Next
        End Sub

        ''' <summary>Width that shows the whole header text and every shown row's cell in column colonne.</summary>
        Public Function GetBestColumnWidth(ByVal colonne As Integer) As Integer
            Dim largeur As Integer = If(HauteurEntete > 0, TextRenderer.MeasureText(Columns(colonne).Text, Font).Width, 0)
            For Each n In Lignes()
                Dim texte = n.Text
                Dim police = If(n.Font, Font)
                Dim debut = 0
                If colonne = 0 Then
                    debut = DebutTexte(n)
                Else
                    texte = If(colonne - 1 < n.SubItems.Count, n.SubItems(colonne - 1), "")
                    If Not n.UseItemStyleForSubItems Then police = Font
                End If
                largeur = Math.Max(largeur, debut + TextRenderer.MeasureText(texte, police).Width)
            Next
            Return largeur
        End Function

        ''' <summary>Shows the scrollbar when the rows do not fit, and keeps the first row shown in range.</summary>
        Public Sub AdjustScrollbars()
            Dim n = Lignes().Count
            Dim z = Zone
            Dim visibles = Math.Max(1, (z.Height - HauteurEntete) \ _itemHeight)
            defile = n > visibles
            If defile Then
                barre.Maximum = n - 1
                barre.LargeChange = visibles
                If barre.Value > n - visibles Then barre.Value = n - visibles
                barre.Bounds = New Rectangle(z.Right - barre.Width, z.Top + HauteurEntete, barre.Width, z.Height - HauteurEntete)
            Else
                barre.Value = 0
            End If
            barre.Visible = defile
        End Sub

        Friend Sub Rafraichir()
            If _selection IsNot Nothing AndAlso _selection.Vue IsNot Me Then
                _selection.Selected = False
                _selection.Focused = False
                _selection = Nothing
            End If
            If survol IsNot Nothing AndAlso survol.Vue IsNot Me Then survol = Nothing
            AdjustScrollbars()
            Invalidate()
        End Sub

        ''' <summary>The shown rows in order: each node, then its children when it is expanded.</summary>
        Friend Function Lignes() As List(Of TreeListNode)
            Dim liste As New List(Of TreeListNode)
            AjouterLignes(Nodes, liste)
            Return liste
        End Function

        Private Sub AjouterLignes(ByVal noeuds As TreeListNodeCollection, ByVal liste As List(Of TreeListNode))
            For Each n In noeuds
                liste.Add(n)
                If n.deplie Then AjouterLignes(n.Nodes, liste)
            Next
        End Sub

        Private ReadOnly Property Zone As Rectangle
            Get
                Dim bordure = If(_borderStyle = BorderStyle.None, 0, If(_borderStyle = BorderStyle.FixedSingle, 1, 2))
                Return Rectangle.Inflate(ClientRectangle, -bordure, -bordure)
            End Get
        End Property

        Private ReadOnly Property HauteurEntete As Integer
            Get
                Return If(_headerStyle = ColumnHeaderStyle.None, 0, Font.Height + 6)
            End Get
        End Property

        Private ReadOnly Property Premiere As Integer
            Get
                Return If(defile, barre.Value, 0)
            End Get
        End Property

        ' The first column, from its left edge: one Indent per level (root nodes take one only with
        ' ShowRootLines), the last of which holds the +/- box, then the check box and the images.
        Private Function NiveauAffiche(ByVal n As TreeListNode) As Integer
            Return n.Niveau + If(ShowRootLines, 1, 0)
        End Function

        Private Function DebutTexte(ByVal n As TreeListNode) As Integer
            Dim x = NiveauAffiche(n) * Indent + If(n.CheckBox, 16, 0)
            If StateImageList IsNot Nothing AndAlso n.StateImageIndex >= 0 AndAlso n.StateImageIndex < StateImageList.Images.Count Then x += StateImageList.ImageSize.Width + 2
            If SmallImageList IsNot Nothing AndAlso n.ImageIndex >= 0 AndAlso n.ImageIndex < SmallImageList.Images.Count Then x += SmallImageList.ImageSize.Width + 2
            Return x
        End Function

        Private Function NoeudA(ByVal y As Integer) As TreeListNode
            Dim haut = Zone.Top + HauteurEntete
            If y < haut Then Return Nothing
            Dim i = Premiere + (y - haut) \ _itemHeight
            Dim lignes = Me.Lignes()
            Return If(i < lignes.Count, lignes(i), Nothing)
        End Function

        Private Function ColonneA(ByVal p As Point) As ToggleColumnHeader
            If p.Y < Zone.Top OrElse p.Y >= Zone.Top + HauteurEntete Then Return Nothing
            Dim x = Zone.X
            For Each col In Columns
                If Not col.Visible Then Continue For
                If p.X >= x AndAlso p.X < x + col.Width Then Return col
                x += col.Width
            Next
            Return Nothing
        End Function

        Private Function SurBoite(ByVal n As TreeListNode, ByVal x As Integer) As Boolean
            Dim niveau = NiveauAffiche(n)
            Dim gauche = Zone.X + (niveau - 1) * Indent
            Return niveau > 0 AndAlso n.Nodes.Count > 0 AndAlso x >= gauche AndAlso x < gauche + Indent
        End Function

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            AdjustScrollbars()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Private Sub barre_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles barre.ValueChanged
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            Dim col = ColonneA(e.Location)
            If col IsNot Nothing AndAlso _headerStyle = ColumnHeaderStyle.Clickable Then
                col.Pressed = True
                Invalidate()
            End If
            Dim noeud = NoeudA(e.Y)
            If noeud IsNot Nothing Then
                Dim caseX = Zone.X + NiveauAffiche(noeud) * Indent
                If SurBoite(noeud, e.X) Then
                    noeud.Basculer()
                Else
                    If noeud.CheckBox AndAlso e.X >= caseX AndAlso e.X < caseX + 16 Then noeud.Checked = Not noeud.Checked
                    SelectedNode = noeud
                    Invalidate()
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            For Each col In Columns
                col.Pressed = False
            Next
            Invalidate()
            If e.Button = MouseButtons.Right Then
                If e.Y < Zone.Top + HauteurEntete Then
                    HeaderMenu?.Show(Me, e.Location)
                ElseIf NoeudA(e.Y) IsNot Nothing Then
                    ItemMenu?.Show(Me, e.Location)
                End If
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            Dim noeud = NoeudA(e.Y)
            If AllowToggleOnDoubleClick AndAlso noeud IsNot Nothing AndAlso noeud.Nodes.Count > 0 AndAlso Not SurBoite(noeud, e.X) Then noeud.Basculer()
            MyBase.OnMouseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            Survoler(If(RowTracking, NoeudA(e.Y), Nothing), ColonneA(e.Location))
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            Survoler(Nothing, Nothing)
            MyBase.OnMouseLeave(e)
        End Sub

        Private Sub Survoler(ByVal noeud As TreeListNode, ByVal colonne As ToggleColumnHeader)
            Dim change = noeud IsNot survol
            If survol IsNot Nothing Then survol.Hovered = False
            survol = noeud
            If noeud IsNot Nothing Then noeud.Hovered = True
            For Each col In Columns
                change = change OrElse col.Hovered <> (col Is colonne)
                col.Hovered = col Is colonne
            Next
            If change Then Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If defile Then barre.Value = Math.Max(0, Math.Min(barre.Maximum - barre.LargeChange + 1, barre.Value - Math.Sign(e.Delta) * 3))
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Width <= 0 OrElse Height <= 0 Then Return
            Using fond As New Drawing2D.LinearGradientBrush(ClientRectangle, BackColor, If(BackColor2.IsEmpty, BackColor, BackColor2), 90.0F)
                e.Graphics.FillRectangle(fond, ClientRectangle)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            Dim z = Zone
            Dim largeur = z.Width - If(defile, barre.Width, 0)
            Dim haut = z.Top + HauteurEntete
            g.SetClip(New Rectangle(z.X, z.Y, largeur, z.Height))

            ' Selected columns are tinted under the rows.
            Dim x = z.X
            For Each col In Columns
                If Not col.Visible Then Continue For
                If col.Selected Then
                    Using b As New SolidBrush(ColumnSortColor)
                        g.FillRectangle(b, x, haut, col.Width, z.Bottom - haut)
                    End Using
                End If
                x += col.Width
            Next

            Dim lignes = Me.Lignes()
            Dim y = haut
            For i = Premiere To lignes.Count - 1
                If y >= z.Bottom Then Exit For
                DessinerLigne(g, lignes(i), New Rectangle(z.X, y, largeur, _itemHeight))
                y += _itemHeight
            Next

            If HauteurEntete > 0 Then
                g.FillRectangle(SystemBrushes.Control, z.X, z.Y, largeur, HauteurEntete)
                x = z.X
                For Each col In Columns
                    If Not col.Visible Then Continue For
                    Dim r As New Rectangle(x, z.Y, col.Width, HauteurEntete)
                    If col.Hovered AndAlso _headerStyle = ColumnHeaderStyle.Clickable Then
                        Using b As New SolidBrush(ColumnTrackColor)
                            g.FillRectangle(b, r)
                        End Using
                    End If
                    ControlPaint.DrawBorder3D(g, r, If(col.Pressed, Border3DStyle.SunkenOuter, Border3DStyle.RaisedInner))
                    Dim texte = Rectangle.Inflate(r, -3, 0)
                    If col.Image IsNot Nothing Then
                        g.DrawImage(col.Image, texte.X, r.Y + (r.Height - col.Image.Height) \ 2)
                        texte = New Rectangle(texte.X + col.Image.Width + 2, r.Y, texte.Width - col.Image.Width - 2, r.Height)
                    End If
                    TextRenderer.DrawText(g, col.Text, Font, texte, ForeColor, Alignement(col.TextAlign))
                    x += col.Width
                Next
            End If

            g.ResetClip()
            If _borderStyle = BorderStyle.FixedSingle Then
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.WindowFrame, ButtonBorderStyle.Solid)
            ElseIf _borderStyle = BorderStyle.Fixed3D Then
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Shared Function Alignement(ByVal a As HorizontalAlignment) As TextFormatFlags
            Dim f = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            If a = HorizontalAlignment.Center Then Return f Or TextFormatFlags.HorizontalCenter
            If a = HorizontalAlignment.Right Then Return f Or TextFormatFlags.Right
            Return f
        End Function

        Private Sub DessinerLigne(ByVal g As Graphics, ByVal noeud As TreeListNode, ByVal ligne As Rectangle)
            Dim selection = noeud Is _selection AndAlso (Focused OrElse Not HideSelection)
            Dim fond = noeud.BackColor
            If selection Then
                fond = RowSelectColor
            ElseIf RowTracking AndAlso noeud Is survol Then
                fond = RowTrackColor
            End If
            If fond.A > 0 Then
                Using b As New SolidBrush(fond)
                    g.FillRectangle(b, ligne)
                End Using
            End If

            Dim x = ligne.X
            For c = 0 To Columns.Count - 1
                Dim col = Columns(c)
                If Not col.Visible Then Continue For
                Dim cellule As New Rectangle(x, ligne.Y, col.Width, ligne.Height)
                Dim police = If(noeud.Font, Font)
                Dim couleur = If(noeud.ForeColor.IsEmpty, ForeColor, noeud.ForeColor)
                Dim texte As String
                Dim debut = 0
                If c = 0 Then
                    DessinerArbre(g, noeud, cellule)
                    texte = noeud.Text
                    debut = DebutTexte(noeud)
                Else
                    texte = If(c - 1 < noeud.SubItems.Count, noeud.SubItems(c - 1), "")
                    If Not noeud.UseItemStyleForSubItems Then
                        police = Font
                        couleur = ForeColor
                    End If
                End If
                If selection Then couleur = SystemColors.HighlightText
                TextRenderer.DrawText(g, texte, police, New Rectangle(cellule.X + debut + 2, cellule.Y, cellule.Width - debut - 4, cellule.Height), couleur, Alignement(col.TextAlign))
                x += col.Width
                If GridLines Then
                    Using p As New Pen(GridLineColor)
                        g.DrawLine(p, x - 1, ligne.Top, x - 1, ligne.Bottom - 1)
                    End Using
                End If
            Next
            If GridLines Then
                Using p As New Pen(GridLineColor)
                    g.DrawLine(p, ligne.X, ligne.Bottom - 1, x - 1, ligne.Bottom - 1)
                End Using
            End If
        End Sub

        ''' <summary>Lines, +/- box, check box and images of the first column.</summary>
        Private Sub DessinerArbre(ByVal g As Graphics, ByVal noeud As TreeListNode, ByVal cellule As Rectangle)
            Dim niveau = NiveauAffiche(noeud)
            Dim milieu = cellule.Y + cellule.Height \ 2
            Dim centre = cellule.X + (niveau - 1) * Indent + Indent \ 2
            If ShowLines AndAlso niveau > 0 Then
                Using p As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dot}
                    Dim premier = noeud.Parent Is Nothing AndAlso noeud.Index = 0
                    Dim suivant = noeud.Index < noeud.collection.Count - 1
                    g.DrawLine(p, centre, milieu, cellule.X + niveau * Indent, milieu)
                    g.DrawLine(p, centre, If(premier, milieu, cellule.Top), centre, If(suivant, cellule.Bottom, milieu))
                    ' An ancestor with a sibling below it carries its line through this row.
                    Dim a = noeud.Parent
                    Dim k = niveau - 2
                    While a IsNot Nothing AndAlso k >= 0
                        If a.Index < a.collection.Count - 1 Then g.DrawLine(p, cellule.X + k * Indent + Indent \ 2, cellule.Top, cellule.X + k * Indent + Indent \ 2, cellule.Bottom)
                        a = a.Parent
                        k -= 1
                    End While
                End Using
            End If
            If niveau > 0 AndAlso noeud.Nodes.Count > 0 Then
                Dim boite As New Rectangle(centre - 4, milieu - 4, 8, 8)
                g.FillRectangle(SystemBrushes.Window, boite)
                g.DrawRectangle(Pens.Gray, boite)
                g.DrawLine(Pens.Black, boite.X + 2, milieu, boite.Right - 2, milieu)
                If Not noeud.IsExpanded Then g.DrawLine(Pens.Black, centre, boite.Y + 2, centre, boite.Bottom - 2)
            End If
            Dim x = cellule.X + niveau * Indent
            If noeud.CheckBox Then
                ControlPaint.DrawCheckBox(g, x + 1, milieu - 6, 13, 13, If(noeud.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                x += 16
            End If
            If StateImageList IsNot Nothing AndAlso noeud.StateImageIndex >= 0 AndAlso noeud.StateImageIndex < StateImageList.Images.Count Then
                StateImageList.Draw(g, x, milieu - StateImageList.ImageSize.Height \ 2, noeud.StateImageIndex)
                x += StateImageList.ImageSize.Width + 2
            End If
            If SmallImageList IsNot Nothing AndAlso noeud.ImageIndex >= 0 AndAlso noeud.ImageIndex < SmallImageList.Images.Count Then
                SmallImageList.Draw(g, x, milieu - SmallImageList.ImageSize.Height \ 2, noeud.ImageIndex)
            End If
        End Sub
    End Class

End Namespace
