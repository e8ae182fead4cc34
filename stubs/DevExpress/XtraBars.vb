' Stand-in for the DevExpress XtraBars toolbar, on a Windows Forms ToolStrip: only the members that BelraRa uses.
Namespace XtraBars
    Public Enum BarDockStyle
        Standalone
    End Enum

    Public Enum BarLinkUserDefines
        PaintStyle
    End Enum

    Public Enum BarItemPaintStyle
        CaptionGlyph
    End Enum

    Public Enum BarItemVisibility
        Always
        Never
    End Enum

    ''' <summary>Puts each visible item of its bars as a button on the bar's standalone dock control, and raises an item's ItemClick on its shortcut key.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Private WithEvents mForm As Form
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of Control)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public Property DockManager As Docking.DockManager
        Public Property MainMenu As Bar
        Public Property MaxItemId As Integer

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Form
            Get
                Return mForm
            End Get
            Set(value As Form)
                mForm = value
                mForm.KeyPreview = True
            End Set
        End Property

        Private Sub mForm_KeyDown(sender As Object, e As KeyEventArgs) Handles mForm.KeyDown
            For Each item In Items
                If item.ItemShortcut IsNot Nothing AndAlso item.ItemShortcut.Key = e.KeyData Then item.PerformClick()
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Buttons are made only here, once, from the links present at EndInit; links, captions or
        ''' visibility changed later never reach the toolbar in this stub, unlike DevExpress, whose
        ''' bars update at run time.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each bar In Bars
                For Each link In bar.LinksPersistInfo
                    Dim item = link.Item
                    If item.Visibility <> BarItemVisibility.Never Then
                        bar.StandaloneBarDockControl.Items.Add(New ToolStripButton(item.Caption, item.ImageOptions.Image, Sub() item.PerformClick()))
                    End If
                Next
            Next
        End Sub
    End Class

    Public Class Bar
        Public Property BarName As String
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public Property FloatLocation As Point
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New BarOptions
        Public Property StandaloneBarDockControl As StandaloneBarDockControl
        Public Property Text As String
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean
        Public Property DrawBorder As Boolean
        Public Property DrawDragBorder As Boolean
        Public Property MinHeight As Integer
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem

        ''' <summary>
        ''' The paint style and layout arguments are dropped, so each button shows both its caption
        ''' and its image whatever style is asked for.
        ''' </summary>
        Public Sub New(userDefines As BarLinkUserDefines, item As BarItem, ParamArray layout As Object())
            Me.Item = item
        End Sub
    End Class

    Public Class BarItem
        Public Property Caption As String
        Public Property Id As Integer
        Public Property Name As String
        Public Property Visibility As BarItemVisibility
        Public Property ItemShortcut As BarShortcut
        Public ReadOnly Property ImageOptions As New BarItemImageOptions
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarItemImageOptions
        Public Property Image As Image
        Public Property LargeImage As Image
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class BarShortcut
        Public ReadOnly Property Key As Keys

        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
    End Class

    Public Class BarDockControl
        Inherits Control
        Public Property Manager As BarManager
    End Class

    Public Class StandaloneBarDockControl
        Inherits ToolStrip
        Public Property Manager As BarManager

        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Namespace

Namespace XtraBars.Docking
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize
        Public Property Form As Form
        Public Property MenuManager As BarManager
        Public ReadOnly Property TopZIndexControls As New List(Of String)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
