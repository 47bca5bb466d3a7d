' Stand-in for the Infragistics label, button, panel, group box, progress bar, check box, option
' set and calendar combo, each built on the WinForms control that Mono has.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Enum GroupBoxBorderStyle
        [Default]
        None
        Rectangular3D
        RectangularSolid
        RectangularInset
        HeaderSolid
    End Enum

    Public Class UltraButton
        Inherits Button
        Public Shadows Property Appearance As New Appearance
    End Class

    Public Class UltraLabel
        Inherits Label
        Public Shadows Property Appearance As New Appearance
        ''' <summary>
        ''' BorderStyleInner, BorderStyleOuter, ImageSize and UseAppStyling are only held in this
        ''' stub, and nothing in the class reads them, so unlike the Infragistics label they change
        ''' nothing that is drawn.
        ''' </summary>
        Public Property BorderStyleInner As UIElementBorderStyle
        Public Property BorderStyleOuter As UIElementBorderStyle
        Public Property ImageSize As Size
        Public Property UseAppStyling As Boolean
    End Class

    ''' <summary>A panel whose child controls go in ClientArea.</summary>
    Public Class UltraPanel
        Inherits Panel
        Public ReadOnly Property ClientArea As New Panel With {.Dock = DockStyle.Fill}
        Public Sub New()
            Controls.Add(ClientArea)
        End Sub
        Public Property Appearance As New Appearance
        Public Shadows Property BorderStyle As UIElementBorderStyle
        ''' <summary>Held only: the panel keeps the size it is given.</summary>
        Public Overrides Property AutoSize As Boolean
    End Class

    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize
        Public Property Appearance As New Appearance
        ''' <summary>
        ''' BorderStyle and HeaderBorderStyle are only held in this stub, and the WinForms group box
        ''' draws its own border whatever they are set to, unlike the Infragistics group box, where
        ''' they change the drawn border and header.
        ''' </summary>
        Public Property BorderStyle As GroupBoxBorderStyle
        Public Property HeaderBorderStyle As UIElementBorderStyle
        ''' <summary>The children take the whole client area: no room is kept for a caption or border.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return ClientRectangle
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinProgressBar

    Public Enum ProgressBarStyle
        [Default]
        Continuous
        Segmented
    End Enum

    Public Class UltraProgressBar
        Inherits ProgressBar
        Public Property Appearance As New Appearance
        Public Property FillAppearance As New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        ''' <summary>
        ''' SegmentWidth is only held, and Style shadows the WinForms Style, so setting either
        ''' leaves the bar drawn as before in this stub, unlike Infragistics, where they change how
        ''' the bar is drawn.
        ''' </summary>
        Public Property SegmentWidth As Integer
        Public Shadows Property Style As ProgressBarStyle
        Public Property UseOsThemes As DefaultableBoolean
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinEditors

    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize
        Public Shadows Property Appearance As New Appearance
        Public Property CheckedAppearance As New Appearance
        Public Property BackColorInternal As Color
        Public Property GlyphInfo As Object
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A set of radio buttons, one per item. Value is the checked item's DataValue; ValueChanged is
    ''' raised when another item is checked.
    ''' </summary>
    Public Class UltraOptionSet
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Private _checked As ValueListItem
        Private _spacing As Integer

        Public Event ValueChanged As EventHandler

        Public Sub New()
            UIElement = New UIElement(AddressOf RebuildButtons)
        End Sub

        Public ReadOnly Property Items As New ValueListItemsCollection
        Public ReadOnly Property UIElement As UIElement
        Public Property Appearance As New Appearance
        Public Property BackColorInternal As Color
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property GlyphInfo As Object
        Public Property UseMnemonics As Boolean
        Public Property ItemSpacingHorizontal As Integer
            Get
                Return _spacing
            End Get
            Set(value As Integer)
                _spacing = value
                RebuildButtons()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return If(_checked Is Nothing, Nothing, _checked.DataValue)
            End Get
            Set(value As Object)
                Dim found As ValueListItem = Nothing
                For Each entry In Items
                    If Object.Equals(entry.DataValue, value) Then found = entry
                Next
                CheckItem(found)
            End Set
        End Property

        Private Sub CheckItem(item As ValueListItem)
            If item Is _checked Then Return
            _checked = item
            For Each rb As RadioButton In Controls
                rb.Checked = rb.Tag Is item
            Next
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub RebuildButtons()
            SuspendLayout()
            Controls.Clear()
            For Each entry In Items
                Dim rb As New RadioButton With {.Text = entry.DisplayText, .Tag = entry, .AutoSize = True,
                    .Checked = entry Is _checked, .UseMnemonic = UseMnemonics,
                    .Margin = New Padding(3, 0, 3 + _spacing, 0)}
                AddHandler rb.CheckedChanged, Sub(s, e)
                                                  If CType(s, RadioButton).Checked Then CheckItem(CType(s, RadioButton).Tag)
                                              End Sub
                Controls.Add(rb)
            Next
            ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RebuildButtons()
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule.CalendarCombo
    Public Class DateButton
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinSchedule

    ''' <summary>
    ''' A date picker whose Value is Nothing until a date is picked or set, then the picked date.
    ''' </summary>
    Public Class UltraCalendarCombo
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private _empty As Boolean

        Public Sub New()
            ShowBlank(True)
        End Sub

        ''' <summary>A combo without a value shows no date.</summary>
        Private Sub ShowBlank(blank As Boolean)
            _empty = blank
            CustomFormat = " "
            Format = If(blank, DateTimePickerFormat.Custom, DateTimePickerFormat.Short)
        End Sub

        Public ReadOnly Property DateButtons As New List(Of CalendarCombo.DateButton)
        ''' <summary>
        ''' NonAutoSizeHeight and YearScrollButtonsVisible are only held in this stub, and nothing
        ''' in the class reads them, unlike the Infragistics calendar combo, where they change its
        ''' height and dropdown.
        ''' </summary>
        Public Property NonAutoSizeHeight As Integer
        Public Property YearScrollButtonsVisible As DefaultableBoolean

        Public Shadows Property Value As Object
            Get
                Return If(_empty, Nothing, CObj(MyBase.Value))
            End Get
            Set(value As Object)
                If value Is Nothing OrElse value Is DBNull.Value OrElse value.ToString = "" Then
                    ShowBlank(True)
                    MyBase.OnValueChanged(EventArgs.Empty)
                Else
                    ShowBlank(False)
                    Dim d As Date = CDate(value)
                    If MyBase.Value = d Then OnValueChanged(EventArgs.Empty) Else MyBase.Value = d
                End If
            End Set
        End Property

        Protected Overrides Sub OnCloseUp(e As EventArgs)
            ' Picking a date, even the one already shown, gives the combo a value.
            If _empty Then
                ShowBlank(False)
                OnValueChanged(EventArgs.Empty)
            End If
            MyBase.OnCloseUp(e)
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            If _empty Then ShowBlank(False)
            MyBase.OnValueChanged(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
