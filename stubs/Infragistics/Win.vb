' Stand-in for Infragistics.Win (not served here): the shared appearance, value list and enum types
' that galvotix uses, with only the members it calls.
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum Alpha
        [Default]
        Opaque
        Transparent
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Dotted
        Inset
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Vertical
        Horizontal
    End Enum

    Public Enum GradientAlignment
        [Default]
        Element
    End Enum

    Public Enum HeaderStyle
        [Default]
        WindowsXPCommand
    End Enum

    Public Enum TextTrimming
        [Default]
        EllipsisCharacter
    End Enum

    ''' <summary>Colours, image and text alignment of an element; Changed tells its owner to repaint.</summary>
    Public Class Appearance
        Public Event Changed As EventHandler
        Private mBackColor, mBackColor2, mForeColor, mBorderColor As Color
        Private mImage As Object

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return mBackColor2
            End Get
            Set(value As Color)
                mBackColor2 = value
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return mBorderColor
            End Get
            Set(value As Color)
                mBorderColor = value
            End Set
        End Property

        ''' <summary>An Image, or a name the designer gave (kept, not loaded).</summary>
        Public Property Image As Object
            Get
                Return mImage
            End Get
            Set(value As Object)
                mImage = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property TextHAlignAsString As String
        Public Property TextVAlignAsString As String
        Public Property TextTrimming As TextTrimming
        Public Property ThemedElementAlpha As Alpha
    End Class

    ''' <summary>One entry of a ValueList: the value it stands for and the text shown for it.</summary>
    Public Class ValueListItem
        Private mDisplayText As String

        Public Sub New()
        End Sub

        ''' <summary>An item shown by the text of its value, e.g. a port name.</summary>
        Public Sub New(dataValue As Object)
            Me.DataValue = dataValue
        End Sub

        Public Property DataValue As Object

        ''' <summary>The text shown; when none was given, the value's own text.</summary>
        Public Property DisplayText As String
            Get
                If String.IsNullOrEmpty(mDisplayText) AndAlso DataValue IsNot Nothing Then
                    Return DataValue.ToString()
                End If
                Return mDisplayText
            End Get
            Set(value As String)
                mDisplayText = value
            End Set
        End Property

        Public Property CheckState As CheckState

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>Items in the order added, reached by position or by key.</summary>
    Public Class KeyedItems(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Private ReadOnly keyOf As Func(Of T, String)

        Protected Sub New(keyOf As Func(Of T, String))
            Me.keyOf = keyOf
        End Sub

        ''' <summary>The item with this key, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(key As String) As T
            Get
                Return Me.FirstOrDefault(Function(i) keyOf(i) = key)
            End Get
        End Property

        Public Sub AddRange(items As T())
            For Each i As T In items
                Add(i)
            Next
        End Sub
    End Class

    ''' <summary>The items of a ValueList, in the order added.</summary>
    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

        Public Sub AddRange(items As ValueListItem())
            For Each item As ValueListItem In items
                Add(item)
            Next
        End Sub
    End Class

    ''' <summary>A list of items to choose from, e.g. the entries of a combo box tool.</summary>
    Public Class ValueList
        Private ReadOnly mItems As New ValueListItemsCollection()

        Public Sub New()
        End Sub

        ''' <summary>The designer passes a number; it is kept and not used.</summary>
        Public Sub New(key As Integer)
            Me.Key = key
        End Sub

        Public Property Key As Integer

        Public ReadOnly Property ValueListItems As ValueListItemsCollection
            Get
                Return mItems
            End Get
        End Property
    End Class

End Namespace
