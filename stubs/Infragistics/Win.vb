' Stand-in for the Infragistics Windows Forms controls, which no package registry serves.
' Only the types and members that OBLELIN calls are here, built on the WinForms controls that
' Mono has. Styling (appearances, gradients, themes, view styles) is held and left unpainted.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Inset
        InsetSoft
        Raised
        RaisedSoft
        Etched
        Rounded1
    End Enum

    Public Enum UIElementButtonStyle
        [Default]
        Flat
        FlatBorderless
        Button3D
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Vertical
        Horizontal
        BackwardDiagonal
        ForwardDiagonal
        Elliptical
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default]
        Top
        Middle
        Bottom
    End Enum

    Public Enum Alpha
        [Default]
        UseAlphaLevel
        Opaque
        Transparent
    End Enum

    Public Enum ValueListDisplayStyle
        [Default]
        DisplayText
        Picture
        DisplayTextAndPicture
        DataValue
    End Enum

    Public Enum ValueListSortStyle
        None
        Ascending
        Descending
    End Enum

    ''' <summary>Font settings held by an Appearance.</summary>
    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
        Public Property BoldAsString As String
        Public Property UnderlineAsString As String
    End Class

    ''' <summary>
    ''' Colours and alignment of an element. Only BackColor is read back: a grid cell paints it.
    ''' </summary>
    Public Class Appearance
        Private _backColor As Color = Color.Empty
        Friend Changed As Action

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property BorderColor As Color
        Public Property BorderColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property ThemedElementAlpha As Alpha
        Public Property TextHAlignAsString As String
        Public Property TextVAlignAsString As String
        Public Property ImageBackground As Image
        Public Property Cursor As Cursor
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public ReadOnly Property FontData As New FontData
    End Class

    Public Class ValueListItem
        Public Sub New()
        End Sub
        Public Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Appearance As Appearance
    End Class

    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function

        Public Sub AddRange(items As ValueListItem())
            For Each entry In items
                Add(entry)
            Next
        End Sub
    End Class

    ''' <summary>The items of a drop-down: each has a stored DataValue and a shown DisplayText.</summary>
    Public Class ValueList
        Public Sub New(key As Integer)
        End Sub
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection
        Public Property SortStyle As ValueListSortStyle
        Public Property DisplayStyle As ValueListDisplayStyle

        ''' <summary>The DisplayText of the item whose DataValue equals value, or Nothing.</summary>
        Friend Function FindText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
            For Each entry In ValueListItems
                If entry.DataValue IsNot Nothing AndAlso entry.DataValue.ToString = value.ToString Then Return entry.DisplayText
            Next
            Return Nothing
        End Function

        ''' <summary>The items in the order SortStyle asks for.</summary>
        Friend Function SortedItems() As List(Of ValueListItem)
            Dim items As New List(Of ValueListItem)(ValueListItems)
            If SortStyle = ValueListSortStyle.Ascending Then
                items = items.OrderBy(Function(i) i.DisplayText, StringComparer.CurrentCultureIgnoreCase).ToList()
            End If
            Return items
        End Function
    End Class

    ''' <summary>The drawn element of a control: marking it dirty redraws the control's parts.</summary>
    Public Class UIElement
        Private ReadOnly _refresh As Action
        Public Sub New(refresh As Action)
            _refresh = refresh
        End Sub
        Public Sub DirtyChildElements(recursive As Boolean)
            _refresh()
        End Sub
    End Class

    ''' <summary>Glyph sets of the check and radio marks; held only.</summary>
    Public Class UIElementDrawParams
        Public Shared ReadOnly Property Office2010RadioButtonGlyphInfo As Object = "Office2010RadioButton"
    End Class

End Namespace

