' Stand-in for BrightIdeasSoftware's ObjectListView family (third-party, no registry serves it):
' only what fDVBFilters uses. Rows show model objects through the columns' AspectName (property or field).
Namespace Global.BrightIdeasSoftware

    Public Class ObjectListView
        Inherits ListView
        Implements ISupportInitialize

        Public Delegate Sub SortDelegate(column As OLVColumn, order As SortOrder)

        Public Event FormatRow As EventHandler(Of FormatRowEventArgs)

        Public ReadOnly Property AllColumns As New List(Of OLVColumn)
        Public Property CellEditUseWholeCell As Boolean
        Public Property CheckedAspectName As String
        Public Property CustomSorter As SortDelegate
        Public Property HighlightBackgroundColor As Color
        Public Property HighlightForegroundColor As Color

        Private ReadOnly emptyLabel As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleCenter,
            .BackColor = SystemColors.Window, .ForeColor = SystemColors.GrayText}
        Private updating As Boolean

        Public Sub New()
            emptyLabel.SetBounds(0, 30, Width, 40)
            emptyLabel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(emptyLabel)
        End Sub

        ''' <summary>Shown over the list while it has no rows.</summary>
        Public Property EmptyListMsg As String
            Get
                Return emptyLabel.Text
            End Get
            Set(value As String)
                emptyLabel.Text = value
            End Set
        End Property

        Public Property EmptyListMsgFont As Font
            Get
                Return emptyLabel.Font
            End Get
            Set(value As Font)
                emptyLabel.Font = value
            End Set
        End Property

        ''' <summary>Replaces all rows by one row per model object.</summary>
        Public Sub SetObjects(objects As IEnumerable)
            If InvokeRequired Then
                Invoke(New Action(Of IEnumerable)(AddressOf SetObjects), objects)
                Return
            End If
            updating = True
            BeginUpdate()
            Items.Clear()
            Items.AddRange((From model In objects.Cast(Of Object)() Select NewItem(model)).ToArray())
            EndUpdate()
            updating = False
            emptyLabel.Visible = Items.Count = 0
        End Sub

        ''' <summary>Refreshes the rows of these model objects; a model not yet listed gets a new row.</summary>
        Public Sub UpdateObjects(objects As ICollection)
            If InvokeRequired Then
                Invoke(New Action(Of ICollection)(AddressOf UpdateObjects), objects)
                Return
            End If
            Dim rows = Items.Cast(Of ListViewItem)().ToDictionary(Function(it) it.Tag)
            updating = True
            BeginUpdate()
            For Each model In objects
                If rows.ContainsKey(model) Then FillItem(rows(model)) Else Items.Add(NewItem(model))
            Next
            EndUpdate()
            updating = False
            emptyLabel.Visible = Items.Count = 0
        End Sub

        ''' <summary>Sorts through CustomSorter when set, else by the column's aspect.</summary>
        Public Overloads Sub Sort(column As OLVColumn, order As SortOrder)
            If InvokeRequired Then
                Invoke(New Action(Of OLVColumn, SortOrder)(AddressOf Sort), column, order)
                Return
            End If
            If CustomSorter IsNot Nothing Then CustomSorter.Invoke(column, order) Else ListViewItemSorter = New ColumnComparer(column, order)
            Sort()
        End Sub

        Private Function NewItem(model As Object) As ListViewItem
            Dim item As New ListViewItem With {.Tag = model}
            For i = 1 To Columns.Count - 1
                item.SubItems.Add("")
            Next
            FillItem(item)
            Return item
        End Function

        Private Sub FillItem(item As ListViewItem)
            For i = 0 To Columns.Count - 1
                Dim col = TryCast(Columns(i), OLVColumn)
                If col IsNot Nothing Then item.SubItems(i).Text = col.GetText(item.Tag)
            Next
            If Not String.IsNullOrEmpty(CheckedAspectName) Then item.Checked = OLVColumn.GetAspect(item.Tag, CheckedAspectName)
            RaiseEvent FormatRow(Me, New FormatRowEventArgs(item.Tag, item))
        End Sub

        ' A user's tick is written back to the model's CheckedAspectName before the event is raised.
        Protected Overrides Sub OnItemChecked(e As ItemCheckedEventArgs)
            If updating Then Return
            If Not String.IsNullOrEmpty(CheckedAspectName) Then OLVColumn.SetAspect(e.Item.Tag, CheckedAspectName, e.Item.Checked)
            MyBase.OnItemChecked(e)
            RaiseEvent FormatRow(Me, New FormatRowEventArgs(e.Item.Tag, e.Item))
        End Sub

        ' A FillsFreeSpace column takes the width the other columns leave.
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Dim fill = Columns.OfType(Of OLVColumn)().FirstOrDefault(Function(c) c.FillsFreeSpace)
            If fill Is Nothing Then Return
            Dim others = Columns.Cast(Of ColumnHeader)().Where(Function(c) c IsNot fill).Sum(Function(c) c.Width)
            fill.Width = Math.Max(30, ClientSize.Width - others)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class OLVColumn
        Inherits ColumnHeader

        Public Delegate Function AspectToStringConverterDelegate(value As Object) As String

        Public Property AspectName As String
        Public Property AspectToStringConverter As AspectToStringConverterDelegate
        Public Property FillsFreeSpace As Boolean
        Public Property HeaderCheckState As CheckState
        Public Property IsEditable As Boolean = True
        ''' <summary>Kept, not drawn: a renderer acts only in an owner-drawn list, and fDVBFilters' list is not.</summary>
        Public Property Renderer As BarRenderer

        Friend Function GetText(model As Object) As String
            Dim value = GetAspect(model, AspectName)
            If AspectToStringConverter IsNot Nothing Then Return AspectToStringConverter(value)
            Return Convert.ToString(value)
        End Function

        ''' <summary>
        ''' Reads only a property or field named exactly name. A dotted path or a parameterless
        ''' method, which ObjectListView's aspect names also accept, finds neither here, and the
        ''' null from GetField makes this throw, where ObjectListView shows an error text in the
        ''' cell instead.
        ''' </summary>
        Friend Shared Function GetAspect(model As Object, name As String) As Object
            Dim p = model.GetType().GetProperty(name)
            If p IsNot Nothing Then Return p.GetValue(model, Nothing)
            Return model.GetType().GetField(name).GetValue(model)
        End Function

        Friend Shared Sub SetAspect(model As Object, name As String, value As Object)
            Dim p = model.GetType().GetProperty(name)
            If p IsNot Nothing Then p.SetValue(model, value, Nothing) Else model.GetType().GetField(name).SetValue(model, value)
        End Sub

    End Class

    Public Class FormatRowEventArgs
        Inherits EventArgs

        Public ReadOnly Property Model As Object
        Public ReadOnly Property Item As ListViewItem

        Public Sub New(model As Object, item As ListViewItem)
            Me.Model = model
            Me.Item = item
        End Sub

    End Class

    ''' <summary>Compares two rows by the aspect of one column, in the given order.</summary>
    Public Class ColumnComparer
        Implements IComparer

        Private ReadOnly column As OLVColumn
        Private ReadOnly order As SortOrder

        Public Sub New(column As OLVColumn, order As SortOrder)
            Me.column = column
            Me.order = order
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            If order = SortOrder.None Then Return 0
            Dim result = Comparer.Default.Compare(OLVColumn.GetAspect(x.Tag, column.AspectName), OLVColumn.GetAspect(y.Tag, column.AspectName))
            Return If(order = SortOrder.Descending, -result, result)
        End Function

    End Class

    Public Class BarRenderer

        Public ReadOnly Property MinimumValue As Double
        Public ReadOnly Property MaximumValue As Double

        Public Sub New(minimum As Double, maximum As Double)
            MinimumValue = minimum
            MaximumValue = maximum
        End Sub

    End Class

End Namespace
