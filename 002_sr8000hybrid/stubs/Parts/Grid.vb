' Stand-in for the third-party grid control the settings and main windows used, which can't be had
' here: a DataGridView with just the members the program calls.
Public Class Grid
    Inherits DataGridView

    Public Sub New()
        AllowUserToAddRows = False
        RowHeadersVisible = False
    End Sub

    ' The grid keeps the size it is given, whatever AutoSize is set to.
    Public Overrides Property AutoSize As Boolean
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ' The background and the cells are painted in BackColor and ForeColor.
    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)
        BackgroundColor = BackColor
        DefaultCellStyle.BackColor = BackColor
    End Sub

    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        MyBase.OnForeColorChanged(e)
        DefaultCellStyle.ForeColor = ForeColor
    End Sub

    ' While False, painting is held back.
    Public Property Redraw As Boolean
        Get
            Return _redraw
        End Get
        Set(value As Boolean)
            _redraw = value
            If value Then ResumeLayout() : Invalidate() Else SuspendLayout()
        End Set
    End Property
    Private _redraw As Boolean = True

    Public Property Cols As Integer
        Get
            Return ColumnCount
        End Get
        Set(value As Integer)
            ColumnCount = value
        End Set
    End Property

    Public Overloads Property Rows As Integer
        Get
            Return RowCount
        End Get
        Set(value As Integer)
            RowCount = value
            For Each r As DataGridViewRow In MyBase.Rows
                r.Height = RowHeight
            Next
        End Set
    End Property

    Public Property RowHeight As Integer = 22

    ' An index outside the rows is ignored.
    Public Sub RemoveRow(row As Integer)
        If row >= 0 AndAlso row < RowCount Then MyBase.Rows.RemoveAt(row)
    End Sub

    Public WriteOnly Property CellText(row As Integer, col As Integer) As String
        Set(value As String)
            MyBase.Rows(row).Cells(col) = New DataGridViewTextBoxCell With {.Value = value}
        End Set
    End Property

    Public WriteOnly Property CellImage(row As Integer, col As Integer) As Image
        Set(value As Image)
            MyBase.Rows(row).Cells(col) = New DataGridViewImageCell With {.Value = value, .ImageLayout = DataGridViewImageCellLayout.Zoom}
        End Set
    End Property

    Public WriteOnly Property ColText(col As Integer) As String
        Set(value As String)
            Columns(col).HeaderText = value
        End Set
    End Property

    Public Sub EnsureVisible(row As Integer, col As Integer)
        If row >= 0 AndAlso row < RowCount Then FirstDisplayedScrollingRowIndex = row
    End Sub
End Class
