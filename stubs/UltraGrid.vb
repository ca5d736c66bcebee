' Stand-in for the commercial WinForms grid control (Infragistics.Win, UltraWinGrid), which no registry
' serves: only the types and members that FormImage uses, drawn by WinForms' own DataGridView.
Namespace Infragistics.Win
    Public Enum DefaultableBoolean
        [False] = 2
    End Enum
    Public Enum UIElementBorderStyle
        Solid
        Dotted
    End Enum
    Public Enum GradientStyle
        Vertical
        Horizontal
    End Enum
    Public Enum GradientAlignment
        Element
    End Enum
    Public Enum TextTrimming
        EllipsisCharacter
    End Enum
    Public Enum HeaderStyle
        WindowsXPCommand
    End Enum
    Public Enum HAlign
        Center
    End Enum
    Public Enum VAlign
        Middle
    End Enum

    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property TextTrimming As TextTrimming
        Public Property TextHAlign As HAlign
        Public Property TextVAlign As VAlign
        Public Property TextHAlignAsString As String
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinGrid
    Public Enum CellClickAction
        EditAndSelectText = 1
        RowSelect
    End Enum
    Public Enum ColumnStyle
        Button = 1
        Image
    End Enum
    Public Enum RowSizing
        AutoFree
    End Enum
    Public Enum HeaderClickAction
        SortMulti
    End Enum
    Public Enum ScrollBounds
        ScrollToFill
    End Enum
    Public Enum ScrollStyle
        Immediate
    End Enum

    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property ActiveRowAppearance As Appearance
        Public Property CardAreaAppearance As Appearance
        Public Property CellAppearance As Appearance
        Public Property GroupByRowAppearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Property RowAppearance As Appearance
        Public Property TemplateAddRowAppearance As Appearance
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellPadding As Integer
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property RowSelectors As DefaultableBoolean
        Public Property RowSizing As RowSizing
        Public Property AllowUpdate As DefaultableBoolean
        Public Property CellClickAction As CellClickAction
    End Class

    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property PromptAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
    End Class

    Public Class UltraGridLayout
        Public Property Appearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Bands As New List(Of UltraGridBand)
    End Class

    Public Class UltraGridBand
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Columns As New List(Of UltraGridColumn)
    End Class

    Public Class ColumnHeader
        Public Property Caption As String
    End Class

    Public Class UltraGridColumn
        Public Sub New(key As String)
            Me.Key = key
            Header.Caption = key
        End Sub
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader
        Public ReadOnly Property CellAppearance As New Appearance
        Public Property Width As Integer = 100
        Public Property Hidden As Boolean
        Public Property Style As ColumnStyle
    End Class

    Public Class UltraGridRow
        Private ReadOnly row As DataGridViewRow
        Public Sub New(row As DataGridViewRow)
            Me.row = row
        End Sub
        Public Function GetCellValue(key As String) As Object
            Return row.Cells(key).Value
        End Function
    End Class

    Public Class UltraGridCell
        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
        Public ReadOnly Property Row As UltraGridRow
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class UltraGrid
        Inherits DataGridView

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event ClickCellButton(sender As Object, e As CellEventArgs)

        Public ReadOnly Property DisplayLayout As New UltraGridLayout

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
        End Sub

        ' Binding builds one band with a column a table column, lets the handlers of InitializeLayout
        ' set them up, then shows the columns as they were left.
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                ' Any value but a DataTable leaves the grid with no columns and no rows in this
                ' stub, whereas UltraGrid also binds lists, data views and data sets.
                MyBase.DataSource = Nothing
                Columns.Clear()
                DisplayLayout.Bands.Clear()
                Dim table = TryCast(value, DataTable)
                If table Is Nothing Then Return
                Dim band As New UltraGridBand
                For Each dc As DataColumn In table.Columns
                    band.Columns.Add(New UltraGridColumn(dc.ColumnName))
                Next
                DisplayLayout.Bands.Add(band)
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                For Each col In band.Columns
                    Dim view As DataGridViewColumn
                    Select Case col.Style
                        Case ColumnStyle.Button
                            view = New DataGridViewButtonColumn
                        Case ColumnStyle.Image
                            view = New DataGridViewImageColumn With {.ImageLayout = DataGridViewImageCellLayout.Zoom}
                        Case Else
                            view = New DataGridViewTextBoxColumn
                    End Select
                    view.Name = col.Key
                    view.DataPropertyName = col.Key
                    view.HeaderText = col.Header.Caption
                    view.Width = col.Width
                    view.Visible = Not col.Hidden
                    ' Only the cell ForeColor of a column reaches the drawn grid here. The other
                    ' Appearance, border, scroll, header and group-by settings are stored but
                    ' never drawn, unlike UltraGrid, which applies them.
                    view.DefaultCellStyle.ForeColor = col.CellAppearance.ForeColor
                    Columns.Add(view)
                Next
                ' Only AllowUpdate False and CellClickAction RowSelect on the band's Override take
                ' effect, and DisplayLayout.Override is ignored in this stub. UltraGrid applies
                ' the layout Override to every band unless the band sets its own.
                [ReadOnly] = band.Override.AllowUpdate = DefaultableBoolean.False
                If band.Override.CellClickAction = CellClickAction.RowSelect Then SelectionMode = DataGridViewSelectionMode.FullRowSelect
                MyBase.DataSource = table
            End Set
        End Property

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex >= 0 AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
                RaiseEvent ClickCellButton(Me, New CellEventArgs(New UltraGridCell(New UltraGridRow(Rows(e.RowIndex)))))
            End If
        End Sub
    End Class
End Namespace
