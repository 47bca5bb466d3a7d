' Stand-in for the Infragistics tab control: a strip of tab buttons and, beneath it, the
' UltraTabPageControl of the selected UltraTab.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTabs
    Public Enum TabOrientation
        [Default]
        TopLeft
        TopRight
        BottomLeft
        BottomRight
        LeftTop
        LeftBottom
        RightTop
        RightBottom
    End Enum

    Public Enum TabLayoutStyle
        [Default]
        SingleRowAutoSize
        SingleRowCompressed
        SingleRowFixed
        SingleRowSizeToFit
        MultiRowAutoSize
    End Enum

    Public Enum TextOrientation
        [Default]
        Horizontal
        Vertical
    End Enum
End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum ViewStyle
        [Default]
        Standard
        Office2003
        VisualStudio2005
        Office2007
    End Enum

    Public Enum UltraTabControlStyle
        [Default]
        Flat
        Wizard
        NotePage
        NotePageFlat
        OneNote
        PropertyPage
    End Enum

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public Sub New(tab As UltraTab)
            Me.Tab = tab
        End Sub
        Public ReadOnly Property Tab As UltraTab
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Friend Owner As UltraTabControl
        Friend ReadOnly Button As New RadioButton With {.Appearance = System.Windows.Forms.Appearance.Button,
            .AutoSize = True, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New()
            AddHandler Button.CheckedChanged, Sub(s, e)
                                                  If Button.Checked Then Selected = True
                                              End Sub
        End Sub
        Public Sub New(isSharedPage As Boolean)
            Me.New()
        End Sub

        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(value As String)
                Button.Text = value
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property

        Public Property Appearance As New Appearance
        Public Property ActiveAppearance As New Appearance
        Public Property SelectedAppearance As New Appearance
        Public Property ClientAreaAppearance As New Appearance
    End Class

    Public Class UltraTabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraTab)
        Private ReadOnly _owner As UltraTabControl

        Friend Sub New(owner As UltraTabControl)
            _owner = owner
        End Sub

        Public Sub AddRange(tabs As UltraTab())
            For Each t In tabs
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraTab)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.TabAdded(item)
        End Sub
    End Class

    ''' <summary>
    ''' Tab buttons along the side that TabOrientation names; clicking one, or setting a tab's
    ''' Selected, shows its page and raises SelectedTabChanged.
    ''' </summary>
    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _strip As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
        Private _selected As UltraTab
        Private _orientation As UltraWinTabs.TabOrientation

        Public Event SelectedTabChanged As EventHandler(Of SelectedTabChangedEventArgs)

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection

        Public Property SelectedTab As UltraTab
            Get
                Return _selected
            End Get
            Set(value As UltraTab)
                If value Is _selected Then Return
                _selected = value
                For Each t In Tabs
                    t.Button.Checked = t Is value
                    If t.TabPage IsNot Nothing Then t.TabPage.Visible = t Is value
                Next
                PerformLayout()
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(value))
            End Set
        End Property

        Friend Sub TabAdded(tab As UltraTab)
            _strip.Controls.Add(tab.Button)
            If _selected Is Nothing Then SelectedTab = tab
        End Sub

        Public Property TabOrientation As UltraWinTabs.TabOrientation
            Get
                Return _orientation
            End Get
            Set(value As UltraWinTabs.TabOrientation)
                _orientation = value
                ' Only LeftTop and LeftBottom stack the buttons vertically, and even then the
                ' strip sits on the left. Every other orientation, Right and Bottom ones included,
                ' puts the strip across the top, while Infragistics places the tabs along the side
                ' the value names.
                Dim vertical = value = UltraWinTabs.TabOrientation.LeftTop OrElse value = UltraWinTabs.TabOrientation.LeftBottom
                _strip.FlowDirection = If(vertical, FlowDirection.TopDown, FlowDirection.LeftToRight)
                PerformLayout()
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The shared controls page is always hidden in this stub, so its controls show on no
            ' tab. In Infragistics they appear on every tab.
            If TypeOf e.Control Is UltraTabSharedControlsPage Then
                e.Control.Visible = False
            ElseIf TypeOf e.Control Is UltraTabPageControl Then
                e.Control.Visible = _selected IsNot Nothing AndAlso _selected.TabPage Is e.Control
            End If
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim vertical = _strip.FlowDirection = FlowDirection.TopDown
            If vertical Then
                For Each t In Tabs
                    t.Button.AutoSize = False
                    t.Button.Size = New Size(Math.Max(MinTabWidth, 150), 40)
                Next
            End If
            Dim stripSize = _strip.GetPreferredSize(Size.Empty)
            Dim page As Rectangle
            If vertical Then
                _strip.Bounds = New Rectangle(0, 0, stripSize.Width, Height)
                page = New Rectangle(stripSize.Width, 0, Math.Max(0, Width - stripSize.Width), Height)
            Else
                _strip.Bounds = New Rectangle(0, 0, Width, stripSize.Height)
                page = New Rectangle(0, stripSize.Height, Width, Math.Max(0, Height - stripSize.Height))
            End If
            If _selected IsNot Nothing AndAlso _selected.TabPage IsNot Nothing Then _selected.TabPage.Bounds = page
        End Sub

        Public Property SharedControlsPage As UltraTabSharedControlsPage
        Public Property Appearance As New Appearance
        Public Property ActiveTabAppearance As New Appearance
        Public Property SelectedTabAppearance As New Appearance
        Public Property ClientAreaAppearance As New Appearance
        Public Property TabHeaderAreaAppearance As New Appearance
        Public Property ShowButtonSeparators As Boolean
        Public Property Style As UltraTabControlStyle
        Public Property TabButtonStyle As UIElementButtonStyle
        Public Property TabLayoutStyle As UltraWinTabs.TabLayoutStyle
        Public Property UseFlatMode As DefaultableBoolean
        Public Property ViewStyle As ViewStyle
        Public Property ImageSize As Size
        Public Property MinTabWidth As Integer
        Public Property TabSize As Size
        Public Property TabsPerRow As Integer
        Public Property TextOrientation As UltraWinTabs.TextOrientation
        Public Property ShowTabListButton As DefaultableBoolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
