' Stands in for ComponentOne's C1.Win.C1Ribbon: the ribbon as a strip of tabs, each page showing its groups' buttons.
Imports System.Collections.ObjectModel
Imports WinForms = System.Windows.Forms

Namespace Global.C1.Win.C1Ribbon

    ''' <summary>
    ''' A plain Form here, without the title bar that ComponentOne's C1RibbonForm merges with the
    ''' ribbon.
    ''' </summary>
    Public Class C1RibbonForm
        Inherits Form
    End Class

    Public Enum TextImageRelation
        ImageBeforeText
        ImageAboveText
    End Enum

    Public Class C1Ribbon
        Inherits TabControl
        Implements ISupportInitialize

        Public Property ApplicationMenuHolder As RibbonApplicationMenu
        Public Property ConfigToolBarHolder As RibbonConfigToolBar
        Public Property QatHolder As RibbonQat
        Public ReadOnly Property Tabs As New ObservableCollection(Of RibbonTab)

        Public Sub New()
            Dock = DockStyle.Top
            ' Only tabs added to Tabs reach the tab strip. In ComponentOne's ribbon, removing a
            ' tab from Tabs also takes it off the ribbon, which this handler does not do.
            AddHandler Tabs.CollectionChanged, Sub(s, e) TabPages.AddRange(e.NewItems.Cast(Of TabPage).ToArray())
        End Sub

        ' A disabled tab cannot be chosen; choosing another raises its Select.
        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            e.Cancel = e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If SelectedTab IsNot Nothing Then CType(SelectedTab, RibbonTab).RaiseSelect()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonApplicationMenu
        Inherits Component
        Public Property Name As String
        Public Property SmallImage As Image
    End Class

    Public Class RibbonConfigToolBar
        Inherits Component
        Public Property Name As String
    End Class

    Public Class RibbonQat
        Inherits Component
        Public Property Name As String
        Public ReadOnly Property HotItemLinks As New List(Of Component)
    End Class

    Public Class RibbonTab
        Inherits TabPage

        Private ReadOnly _flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
        Public ReadOnly Property Groups As New ObservableCollection(Of RibbonGroup)
        Public Property Image As Image
        Public Shadows Event [Select] As EventHandler

        Public Sub New()
            Controls.Add(_flow)
            AddHandler Groups.CollectionChanged, Sub(s, e) _flow.Controls.AddRange(e.NewItems.Cast(Of Control).ToArray())
        End Sub

        Public Property ToolTip As String
            Get
                Return ToolTipText
            End Get
            Set(value As String)
                ToolTipText = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Parent IsNot Nothing AndAlso CType(Parent, TabControl).SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Parent IsNot Nothing Then CType(Parent, TabControl).SelectedTab = Me
            End Set
        End Property

        Friend Sub RaiseSelect()
            RaiseEvent [Select](Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonGroup
        Inherits GroupBox

        Private ReadOnly _flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
        Public ReadOnly Property Items As New ObservableCollection(Of RibbonButton)
        Public Property LauncherToolTip As String

        Public Sub New()
            Size = New Size(8, 90)
            Controls.Add(_flow)
            AddHandler Items.CollectionChanged,
                Sub(s, e)
                    For Each b As RibbonButton In e.NewItems
                        _flow.Controls.Add(b)
                        Width += b.Width + b.Margin.Horizontal
                    Next
                End Sub
        End Sub
    End Class

    Public Class RibbonButton
        Inherits Button

        Private Shared ReadOnly Tips As New ToolTip
        Private _tip As String, _small, _large As Image, _rel As TextImageRelation

        ''' <summary>
        ''' Each button is a Windows Forms Button of fixed size 76 by 64. ComponentOne's
        ''' RibbonButton is a ribbon item that the ribbon lays out itself, not a control.
        ''' </summary>
        Public Sub New()
            Size = New Size(76, 64) : FlatStyle = FlatStyle.Flat : FlatAppearance.BorderSize = 0
            MyBase.TextImageRelation = WinForms.TextImageRelation.ImageBeforeText
        End Sub

        Public Property ToolTip As String
            Get
                Return _tip
            End Get
            Set(value As String)
                _tip = value : Tips.SetToolTip(Me, value)
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _small
            End Get
            Set(value As Image)
                _small = value : ShowImage()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _large
            End Get
            Set(value As Image)
                _large = value : ShowImage()
            End Set
        End Property

        Public Shadows Property TextImageRelation As TextImageRelation
            Get
                Return _rel
            End Get
            Set(value As TextImageRelation)
                _rel = value : ShowImage()
            End Set
        End Property

        ' Large image above the text, or small image before it.
        Private Sub ShowImage()
            Dim above = _rel = TextImageRelation.ImageAboveText
            Image = If(above AndAlso _large IsNot Nothing, _large, _small)
            MyBase.TextImageRelation = If(above, WinForms.TextImageRelation.ImageAboveText, WinForms.TextImageRelation.ImageBeforeText)
        End Sub
    End Class

End Namespace
