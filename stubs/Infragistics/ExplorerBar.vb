' Stand-in for the Infragistics WinForms explorer bar (assembly Infragistics.Win.UltraWinExplorerBar):
' only the members the census forms' designers and frmCheckData use. The bar is drawn plainly: it
' stacks each group's caption and, when the group is expanded, its container control at the group's
' ContainerHeight. Clicking a caption expands or collapses the group; a disabled group stays shut.
Imports System.ComponentModel

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [True]
        [False]
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum GroupStyle
        ControlContainer
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraExplorerBarItem
        Public Property Text As String
    End Class

    ' Settings for the bar's groups (Style, AllowDrag) and for one group (ContainerHeight).
    Public Class UltraExplorerBarGroupSettings
        Friend Owner As UltraExplorerBarGroup
        Private _containerHeight As Integer = 100
        Public Property Style As GroupStyle
        Public Property AllowDrag As DefaultableBoolean
        Public Property ContainerHeight As Integer
            Get
                Return _containerHeight
            End Get
            Set(value As Integer)
                _containerHeight = value
                If Owner IsNot Nothing Then Owner.Changed()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarItemSettings
        Public Property ForceSerialization As Boolean
    End Class

    Public Class UltraExplorerBarMargins
        Public Property ForceSerialization As Boolean
    End Class

    ' A panel that the bar shows under its group's caption.
    Public Class UltraExplorerBarContainerControl
        Inherits Panel
    End Class

    Public Class UltraExplorerBarGroup
        Friend Bar As UltraExplorerBar
        Private _text As String = ""
        Private _expanded As Boolean = True
        Private _enabled As Boolean = True
        Private _container As UltraExplorerBarContainerControl

        Public Sub New()
            Settings = New UltraExplorerBarGroupSettings With {.Owner = Me}
        End Sub

        Public ReadOnly Property Settings As UltraExplorerBarGroupSettings
        Public ReadOnly Property Items As New List(Of UltraExplorerBarItem)

        Public Property Container As UltraExplorerBarContainerControl
            Get
                Return _container
            End Get
            Set(value As UltraExplorerBarContainerControl)
                _container = value
                Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                Changed()
            End Set
        End Property

        ' A disabled group is drawn greyed and shows no container.
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Bar IsNot Nothing Then Bar.LayoutGroups()
        End Sub
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits ObjectModel.Collection(Of UltraExplorerBarGroup)
        Private ReadOnly _bar As UltraExplorerBar

        Friend Sub New(bar As UltraExplorerBar)
            _bar = bar
        End Sub

        Public Sub AddRange(groups() As UltraExplorerBarGroup)
            For Each g In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraExplorerBarGroup)
            item.Bar = _bar
            MyBase.InsertItem(index, item)
            _bar.LayoutGroups()
        End Sub
    End Class

    Public Class UltraExplorerBar
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private Const CaptionHeight As Integer = 26
        Private Const Gap As Integer = 6
        Private _initialising As Boolean
        ' Caption rectangles of the last layout, in group order (client coordinates).
        Private ReadOnly _captions As New List(Of Rectangle)

        Public Event ItemClick(sender As Object, e As ItemEventArgs)

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            AutoScroll = True
            BackColor = Color.FromArgb(214, 223, 247)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
        Public ReadOnly Property GroupSettings As New UltraExplorerBarGroupSettings
        Public ReadOnly Property ItemSettings As New UltraExplorerBarItemSettings
        Public ReadOnly Property Margins As New UltraExplorerBarMargins
        Public Property ImageTransparentColor As Color
        Public Property UseOsThemes As DefaultableBoolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initialising = False
            LayoutGroups()
            For Each g In Groups
                If g.Container IsNot Nothing Then MakeGridWindows(g.Container)
            Next
        End Sub

        ' Mono's DataGridView rebuilds its generated columns when its window is made, dropping the
        ' header texts a form set while the grid's group was shut; making the grids' windows now keeps them.
        Private Shared Sub MakeGridWindows(parent As Control)
            For Each child As Control In parent.Controls
                If TypeOf child Is DataGridView Then
                    Dim window = child.Handle
                Else
                    MakeGridWindows(child)
                End If
            Next
        End Sub

        ' Places each group's caption and, below an expanded and enabled group's caption, its container.
        Friend Sub LayoutGroups()
            If _initialising Then Return
            ' Room is kept for the vertical scroll bar, so that showing it does not call for a horizontal one.
            Dim width = Math.Max(ClientSize.Width - 2 * Gap - If(VerticalScroll.Visible, 0, SystemInformation.VerticalScrollBarWidth), 50)
            Dim y = Gap + AutoScrollPosition.Y
            _captions.Clear()
            For Each g In Groups
                _captions.Add(New Rectangle(Gap, y, width, CaptionHeight))
                y += CaptionHeight
                If g.Container IsNot Nothing Then
                    Dim open = g.Expanded AndAlso g.Enabled
                    If open Then
                        g.Container.SetBounds(Gap, y, width, g.Settings.ContainerHeight)
                        y += g.Settings.ContainerHeight
                    End If
                    g.Container.Visible = open
                End If
                y += Gap
            Next
            AutoScrollMinSize = New Size(0, y - AutoScrollPosition.Y)
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutGroups()
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            LayoutGroups()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i = 0 To Math.Min(Groups.Count, _captions.Count) - 1
                Dim g = Groups(i)
                Dim r = _captions(i)
                Using back As New SolidBrush(If(g.Enabled, Color.FromArgb(49, 106, 197), Color.FromArgb(160, 168, 190)))
                    e.Graphics.FillRectangle(back, r)
                End Using
                Dim mark = If(g.Expanded AndAlso g.Enabled, "[-]  ", "[+]  ")
                TextRenderer.DrawText(e.Graphics, mark & g.Text, Font, r, Color.White,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        ' Clicking a caption opens or shuts its group; a disabled group does not open.
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For i = 0 To Math.Min(Groups.Count, _captions.Count) - 1
                If _captions(i).Contains(e.Location) Then
                    Dim g = Groups(i)
                    If g.Enabled Then g.Expanded = Not g.Expanded
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
