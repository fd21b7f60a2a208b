' Stand-in for the Visual Basic Power Packs DataRepeater control (Microsoft.VisualBasic.PowerPacks),
' which is not served. A scrolling panel that shows one copy of its item template per element of
' DataSource, each copy bound to its element and raising the template controls' event handlers.
Imports System.ComponentModel
Imports System.Reflection

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>One repeated item; ItemIndex is the position of its element in DataSource.</summary>
    Public Class DataRepeaterItem
        Inherits Panel

        Private _itemIndex As Integer = -1

        Public Property ItemIndex As Integer
            Get
                Return _itemIndex
            End Get
            Friend Set(value As Integer)
                _itemIndex = value
            End Set
        End Property
    End Class

    Public Class DataRepeater
        Inherits Panel

        Private ReadOnly _itemTemplate As New DataRepeaterItem()
        Private _dataSource As Object

        Public Sub New()
            AutoScroll = True
            _itemTemplate.Size = New Size(200, 100)
        End Sub

        ''' <summary>The layout of one item; its controls are copied for every element and never shown themselves.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ItemTemplate As DataRepeaterItem
            Get
                Return _itemTemplate
            End Get
        End Property

        Public Property AllowUserToAddItems As Boolean
        Public Property AllowUserToDeleteItems As Boolean
        Public Property ItemHeaderVisible As Boolean = True

        ''' <summary>The elements shown (a list, or anything enumerable); Nothing shows no item.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Rebuild()
            End Set
        End Property

        ''' <summary>The items now shown, in DataSource order.</summary>
        <Browsable(False)>
        Public ReadOnly Property Items As IList(Of DataRepeaterItem)
            Get
                Return Controls.OfType(Of DataRepeaterItem)().OrderBy(Function(i) i.ItemIndex).ToList()
            End Get
        End Property

        Private Sub Rebuild()
            SuspendLayout()
            For Each old In Controls.OfType(Of DataRepeaterItem)().ToList()
                Controls.Remove(old)
                old.Dispose()
            Next
            Dim rows As IEnumerable = Nothing
            If TypeOf _dataSource Is IListSource Then
                rows = CType(_dataSource, IListSource).GetList()
            ElseIf TypeOf _dataSource Is IEnumerable AndAlso Not TypeOf _dataSource Is String Then
                rows = CType(_dataSource, IEnumerable)
            End If
            If rows IsNot Nothing Then
                AutoScrollPosition = Point.Empty
                Dim index As Integer = 0
                For Each row As Object In rows
                    Dim item As New DataRepeaterItem With {
                        .ItemIndex = index,
                        .Location = New Point(0, index * _itemTemplate.Height),
                        .Size = New Size(Math.Max(_itemTemplate.Width, ClientSize.Width), _itemTemplate.Height),
                        .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    }
                    If _itemTemplate.BackColor <> Control.DefaultBackColor Then item.BackColor = _itemTemplate.BackColor
                    Controls.Add(item)
                    For Each templateChild As Control In _itemTemplate.Controls
                        AddCopy(templateChild, item, row)
                    Next
                    index += 1
                Next
            End If
            ResumeLayout(True)
        End Sub

        ''' <summary>
        ''' Adds to parent a control like template: same type and set properties, the template's
        ''' event handlers, and its data bindings pointed at row. Children are copied the same way.
        ''' </summary>
        Private Shared Sub AddCopy(template As Control, parent As Control, row As Object)
            Dim copy As Control = CType(Activator.CreateInstance(template.GetType()), Control)
            For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(template)
                If p.IsReadOnly OrElse p.SerializationVisibility = DesignerSerializationVisibility.Hidden Then Continue For
                If p.Name = "Parent" OrElse p.Name = "Visible" Then Continue For
                Try
                    If p.ShouldSerializeValue(template) Then p.SetValue(copy, p.GetValue(template))
                Catch ex As Exception
                    ' a property the copy does not take keeps its default
                End Try
            Next
            copy.Name = template.Name
            copy.Bounds = template.Bounds
            copy.Text = template.Text
            EventsOf(copy).AddHandlers(EventsOf(template))
            parent.Controls.Add(copy)
            For Each b As Binding In template.DataBindings
                copy.DataBindings.Add(New Binding(b.PropertyName, row, b.BindingMemberInfo.BindingMember, b.FormattingEnabled, b.DataSourceUpdateMode))
            Next
            For Each child As Control In template.Controls
                AddCopy(child, copy, row)
            Next
        End Sub

        Private Shared Function EventsOf(c As Component) As EventHandlerList
            Return CType(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(c, Nothing), EventHandlerList)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _itemTemplate.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
