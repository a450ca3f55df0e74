' Paints a grid text column whose text color is chosen by comparing each cell's TaggedDatagridItem
' value with a low and a high limit, and marks cells that carry a tag with a small triangle in the
' top-right corner. Paint picks the brush, passes it to the base DataGridTextBoxColumn drawing,
' reuses it for the triangle and then disposes it only if it created it. The limits and colors are
' plain properties read on every paint, so changing them takes effect at the next redraw. Both
' limits left at zero mean no limit coloring.
Option Explicit On 

Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel



Public Class DataGridColoredTextBoxColumn : Inherits DataGridTextBoxColumn

#Region "Declare"
    ''' <summary>
    ''' Both limits default to 0, and Paint treats 0 and 0 together as "no limits", drawing in
    ''' NormalForeColor instead.
    ''' </summary>
    Private p_lowLimit As Single
    Private p_highLimit As Single
    Private p_useLimitColor As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' The comparison is inclusive: a value equal to LowLimit is drawn in LowForeColor.
    ''' </summary>
    Public Property LowLimit() As Single
        Get
            Return p_lowLimit
        End Get
        Set(ByVal Value As Single)
            p_lowLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Inclusive too: a value equal to HighLimit is drawn in HighForeColor, unless it is also at or
    ''' below LowLimit, in which case the low color wins.
    ''' </summary>
    Public Property HighLimit() As Single
        Get
            Return p_highLimit
        End Get
        Set(ByVal Value As Single)
            p_highLimit = Value
        End Set
    End Property

    <Category("Behavior"), Description("Utiliser les couleurs définies pour les valeurs hors-limites")> _
     Public Property UseLimitColor() As Boolean
        Get
            Return p_useLimitColor
        End Get
        Set(ByVal Value As Boolean)
            p_useLimitColor = Value
        End Set
    End Property

    <Category("Behavior"), Description("Utiliser la couleur définie pour le texte de la colonne")> _
    Public Property UseForeColor() As Boolean
        Get
            Return p_useForeColor
        End Get
        Set(ByVal Value As Boolean)
            p_useForeColor = Value
        End Set
    End Property

    <Category("Behavior"), Description("Utiliser la couleur définie pour le fond de la colonne")> _
    Public Property UseBackColor() As Boolean
        Get
            Return p_useBackColor
        End Get
        Set(ByVal Value As Boolean)
            p_useBackColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur par défaut du texte de la colonne")> _
    Public Property NormalForeColor() As Drawing.Color
        Get
            Return p_normalForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_normalForeColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur par défaut du fond de la colonne")> _
    Public Property NormalBackColor() As Drawing.Color
        Get
            Return p_normalBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_normalBackColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur pour le texte des valeurs inférieures à la limite basse de la colonne")> _
    Public Property LowForeColor() As Drawing.Color
        Get
            Return p_lowForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_lowForeColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur pour le fond des valeurs inférieures à la limite basse de la colonne")> _
    Public Property LowBackColor() As Drawing.Color
        Get
            Return p_lowBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_lowBackColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur pour le texte des valeurs inférieures à la limite haute de la colonne")> _
    Public Property HighForeColor() As Drawing.Color
        Get
            Return p_highForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_highForeColor = Value
        End Set
    End Property

    <Category("Appearance"), Description("Couleur pour le fond des valeurs inférieures à la limite haute de la colonne")> _
    Public Property HighBackColor() As Drawing.Color
        Get
            Return p_highBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            p_highBackColor = Value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        p_useLimitColor = False
        p_useForeColor = False
        p_useBackColor = False
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first so the color flags are reset before the limits
    ''' are stored.
    ''' </summary>
    Public Sub New(ByVal limitMin As Single, ByVal limitMax As Single)
        Me.New()
        p_lowLimit = limitMin
        p_highLimit = limitMax
    End Sub
#End Region

#Region "Default parameters"
    Private p_useForeColor As Boolean = False
    Private p_useBackColor As Boolean = False

    ''' <summary>
    ''' Defaults used when the designer or caller sets nothing: black on white normally, red above
    ''' the high limit, blue below the low limit.
    ''' </summary>
    Private p_normalForeColor As System.Drawing.Color = System.Drawing.Color.Black
    Private p_normalBackColor As System.Drawing.Color = System.Drawing.Color.White

    Private p_highForeColor As System.Drawing.Color = System.Drawing.Color.Red
    Private p_highBackColor As System.Drawing.Color = System.Drawing.Color.White

    Private p_lowForeColor As System.Drawing.Color = System.Drawing.Color.Blue
    Private p_lowBackColor As System.Drawing.Color = System.Drawing.Color.White
#End Region


#Region "Colored UI"
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim tmpItemTag As String = ""
        ' Keeps the grid's own brush so the code can tell later which brush it created and must
        ' dispose.
        Dim gridForeBrush As System.Drawing.Brush = foreBrush
        Try
            ' If the cell value is not a TaggedDatagridItem, the cast throws and the Catch
            ' swallows it; if it is Nothing, reading itemTag throws instead. Either way the
            ' Finally paints with the grid's brush and no triangle.
            Dim tmpItem As TaggedDatagridItem = DirectCast(Me.GetColumnValueAtRow(source, rowNum), TaggedDatagridItem)

            tmpItemTag = tmpItem.itemTag

            ' Cells holding no object or showing "---" keep the grid's default text color.
            If tmpItem.itemObject IsNot Nothing And tmpItem.ToString <> "---" Then
                If p_lowLimit = 0 And p_highLimit = 0 Then 'No colored required
                    foreBrush = New SolidBrush(p_normalForeColor)
                Else
                    ' Example with LowLimit 10 and HighLimit 50: 60 gives red, 5 gives blue, 30
                    ' keeps the grid brush. With both limits at 20, a value of 20 first gets the
                    ' high brush, which is then disposed and replaced by the low brush.
                    If tmpItem.itemObject >= p_highLimit Then foreBrush = New SolidBrush(p_highForeColor)
                    If tmpItem.itemObject <= p_lowLimit Then
                        ' The high brush created just above would otherwise leak when the low test
                        ' overrides it; the caller's brush must not be disposed.
                        If foreBrush IsNot gridForeBrush Then foreBrush.Dispose()
                        foreBrush = New SolidBrush(p_lowForeColor)
                    End If
                End If
            End If
        Catch ex As Exception

        Finally
            ' Runs in Finally so the cell is always drawn, even when the value could not be read
            ' or compared.
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)

            If tmpItemTag <> "" Then
                ' Right triangle with legs of half the cell height. For Right 200, Top 40 and
                ' Height 20 the points are (190,40), (200,40) and (200,50).
                Dim points(2) As Point
                points(0) = New Point(CInt(bounds.Right() - (bounds.Height() / 2)), bounds.Top())
                points(1) = New Point(bounds.Right(), bounds.Top())
                points(2) = New Point(bounds.Right(), CInt(bounds.Top() + (bounds.Height() / 2)))

                ' Filled with the same brush as the text, so the mark takes the limit color of the
                ' value.
                g.FillPolygon(foreBrush, points)
            End If

            ' Releases only a brush made in this method; the grid's brush belongs to the caller.
            If foreBrush IsNot gridForeBrush Then foreBrush.Dispose()
        End Try
    End Sub

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        MyBase.Edit(source, rowNum, bounds, [readOnly], instantText, cellIsVisible)
    End Sub
#End Region

End Class
