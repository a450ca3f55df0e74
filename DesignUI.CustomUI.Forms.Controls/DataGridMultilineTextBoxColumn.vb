' Column that provide multiline textbox cell and
' automatic adjust row height.

Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Text column that draws centered, possibly wrapped text and grows each row's height to fit it,
''' reaching the DataGrid's internal row objects through reflection.
''' </summary>
Public Class DataGridMultilineTextBoxColumn
    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Both are assigned in Paint. The grid is needed for resizing and reflection, and the currency
    ''' manager is watched so row heights can be reset when a row is added.
    ''' </summary>
    Private WithEvents dg As DataGrid
    Private WithEvents cm As CurrencyManager
    Private mTxtAlign As HorizontalAlignment

    ' for alignment of text in the cell
    Private mDrawTxt As New StringFormat

    'Autoresize row height if true
    Private mbAdjustHeight As Boolean = True
    Private m_intPreEditHeight As Integer
    Private m_rownum As Integer

    ''' <summary>
    ''' Row objects whose type name ends in DataGridRelationshipRow, indexed by row number in Paint
    ''' and reset in cm_PositionChanged.
    ''' </summary>
    Private arHeights As ArrayList

    ''' <summary>
    ''' Calls the grid's non-public get_DataGridRows getter by reflection, so dg must already be
    ''' set; Paint assigns it before the first call.
    ''' </summary>
    Private Sub GetHeightList()
        'This will get arraylist of datagridrows to determine
        'height of each rows 
        Dim ar As Array
        Dim item As Object

        Dim property_info As System.Reflection.MethodInfo
        property_info = dg.GetType().GetMethod("get_DataGridRows", _
                           Reflection.BindingFlags.IgnoreCase Or _
                           Reflection.BindingFlags.Instance Or _
                           Reflection.BindingFlags.Static Or _
                           Reflection.BindingFlags.Public Or _
                           Reflection.BindingFlags.NonPublic Or _
                           Reflection.BindingFlags.FlattenHierarchy)

        ar = CType(property_info.Invoke(dg, Nothing), Array)

        arHeights = New ArrayList

        For Each item In ar
            If item.ToString.EndsWith("DataGridRelationshipRow") Then
                arHeights.Add(item)
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Text is centered in the cell, and the column cannot be edited.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTxtAlign = HorizontalAlignment.Center
        mDrawTxt.Alignment = StringAlignment.Center
        Me.ReadOnly = True
    End Sub

    Protected Overrides Sub Paint(ByVal g As Graphics _
         , ByVal bounds As Rectangle, ByVal source As CurrencyManager _
         , ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush _
         , ByVal alignToRight As Boolean)

        ' A Static local in an instance method persists per column, so the grid and row list are
        ' fetched on the first paint only; the flag is set only after a paint finishes.
        Static bGotHeiglist As Boolean

        If Not bGotHeiglist Then
            dg = Me.DataGridTableStyle.DataGrid
            GetHeightList()
        End If

        cm = source
        g.FillRectangle(backBrush, bounds)

        'Get the text
        Dim sValue As String
        Dim rectF As RectangleF
        Dim intHeight As Integer

        sValue = Me.GetColumnValueAtRow(source, rowNum).ToString

        rectF = _
             New RectangleF(bounds.X, bounds.Y, bounds.Width, bounds.Height)

        ' Height of the text wrapped to the column width, plus 4 pixels of padding. For example, a
        ' measured 31.6 gives CInt(35.6) = 36.
        intHeight = _
            CInt(g.MeasureString(sValue, Me.TextBox.Font _
             , Me.Width, mDrawTxt).Height + 4)

        ' Every row may be resized.
        If mbAdjustHeight Then
            Try
                Dim intOrigHeight As Integer
                Dim info As PropertyInfo

                ' If rowNum is past the cached list, for example after rows were added, or
                ' reflection fails, the Catch rebuilds the list and this row stays unresized until
                ' the next paint.
                info = arHeights(rowNum).GetType().GetProperty("Height")
                intOrigHeight = _
                   CInt(info.GetValue(arHeights(rowNum), Nothing))

                'Adjust row height
                If intHeight > intOrigHeight Then
                    info.SetValue(arHeights(rowNum), intHeight, Nothing)

                    'This will trigger redraw datagrid to show adjusted row
                    Dim siz As Size = dg.Size

                    ' Shrinking the grid by one pixel and restoring its size makes it lay out and
                    ' redraw with the new row height.
                    dg.Size = New Size(siz.Width - 1, siz.Height - 1)
                    dg.Size = siz
                End If
            Catch
                GetHeightList()
            End Try
        End If

        'Draw the string into the cell 
        g.DrawString(sValue, Me.TextBox.Font, foreBrush, rectF, mDrawTxt)
        bGotHeiglist = True
    End Sub

    Public Property AutoAdjustHeight() As Boolean
        Get
            Return mbAdjustHeight
        End Get

        Set(ByVal Value As Boolean)
            mbAdjustHeight = Value

            ' Until the first paint, dg is Nothing and Invalidate throws; the empty Catch ignores
            ' that.
            Try
                dg.Invalidate()
            Catch
            End Try
        End Set
    End Property

    Private Sub cm_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm.PositionChanged
        Static intPos As Integer
        ' More items in the currency manager than rows in the bound DataTable indicates a pending
        ' AddNew row. The cast throws if DataSource is not a DataTable.
        If cm.Count > CType(dg.DataSource, DataTable).Rows.Count Then
            'AddNew happen then reset height
            Dim i As Integer
            Dim intCurHeight As Integer
            Dim info As PropertyInfo

            GetHeightList()
            For i = 0 To arHeights.Count - 1
                info = arHeights(i).GetType().GetProperty("Height")
                intCurHeight = Me.DataGridTableStyle.PreferredRowHeight
                ' Each row's height is set back to the preferred row height, then the resize
                ' below forces a redraw.
                info.SetValue(arHeights(i), intCurHeight, Nothing)
            Next

            Dim siz As Size = dg.Size
            dg.Size = New Size(siz.Width - 1, siz.Height - 1)
            dg.Size = siz
        End If
        intPos = cm.Position
    End Sub
End Class
