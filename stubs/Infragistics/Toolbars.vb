' Stand-in for Infragistics.Win.UltraWinToolbars (not served here): the toolbars manager, its tools
' and dock areas that galvotix uses, built on the Windows Forms ToolStrip and MenuStrip. The manager
' shows its docked-top toolbars and its application menu in the top dock area it is given.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
        Floating
    End Enum

    Public Enum ToolDisplayStyle
        [Default]
        ImageOnlyOnToolbars
        TextOnlyAlways
        ImageAndText
    End Enum

    Public Enum StateButtonMenuDisplayStyle
        [Default]
        DisplayToolImage
    End Enum

    Public Enum StateButtonToolbarDisplayStyle
        [Default]
        Glyph
    End Enum

    Public Class ToolClickEventArgs
        Inherits EventArgs

        Private ReadOnly mTool As ToolBase

        Public Sub New(tool As ToolBase)
            mTool = tool
        End Sub

        Public ReadOnly Property Tool As ToolBase
            Get
                Return mTool
            End Get
        End Property
    End Class

    Public Delegate Sub ToolClickEventHandler(sender As Object, e As ToolClickEventArgs)

    ''' <summary>An appearance slot, e.g. the small image of a tool.</summary>
    Public Class AppearanceHolder
        Public Property Appearance As Appearance
    End Class

    ''' <summary>
    ''' Settings shared by all instances of a tool with the same key. Caption, Enabled, Visible and
    ''' Width show on screen, and in the application menu also the small image and the shortcut;
    ''' the others are kept.
    ''' </summary>
    Public Class SharedProps
        Friend Event Changed As EventHandler

        Private mCaption As String = ""
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True
        Private mWidth As Integer
        Private ReadOnly mAppearancesSmall As New AppearanceHolder()
        Private ReadOnly mAppearancesLarge As New AppearanceHolder()

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Width of a text box tool's edit area; 0 keeps the default.</summary>
        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property AppearancesSmall As AppearanceHolder
            Get
                Return mAppearancesSmall
            End Get
        End Property

        Public ReadOnly Property AppearancesLarge As AppearanceHolder
            Get
                Return mAppearancesLarge
            End Get
        End Property

        Public Property DisplayStyle As ToolDisplayStyle
        Public Property Shortcut As Shortcut
        Public Property ToolTipText As String
        Public Property ToolTipTitle As String
        Public Property AllowMultipleInstances As Boolean = True
    End Class

    ''' <summary>
    ''' A tool. The manager's Tools hold one root tool per key, which carries the settings and state;
    ''' the tools placed in toolbars and menus are instances of the same key that read and write
    ''' their root's settings and state once the manager has linked them (at EndInit).
    ''' </summary>
    Public MustInherit Class ToolBase
        ''' <summary>Raised by a root tool when anything shown of it changes.</summary>
        Friend Event StateChanged As EventHandler
        ''' <summary>Raised by an instance when its on-screen item is clicked.</summary>
        Friend Event Clicked As EventHandler

        Private ReadOnly mKey As String
        Private ReadOnly mSharedProps As New SharedProps()
        Private mRoot As ToolBase
        Private mText As String = ""
        ''' <summary>The items showing this instance; the first one shows the caption.</summary>
        Protected mItems As ToolStripItem() = {}

        Protected Sub New(key As String)
            mKey = key
            mRoot = Me
            AddHandler mSharedProps.Changed, AddressOf SharedPropsChanged
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return mKey
            End Get
        End Property

        ''' <summary>The settings of this tool's root, shared by all its instances.</summary>
        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return mRoot.mSharedProps
            End Get
        End Property

        ''' <summary>This tool's own settings, as the designer sets them on root tools.</summary>
        Public ReadOnly Property SharedPropsInternal As SharedProps
            Get
                Return mSharedProps
            End Get
        End Property

        ''' <summary>The text of the tool's value, shared by all instances of the key.</summary>
        Public Overridable Property Text As String
            Get
                Return mRoot.mText
            End Get
            Set(value As String)
                mRoot.mText = If(value, "")
                mRoot.OnStateChanged()
            End Set
        End Property

        ''' <summary>The root tool of this key; only a tool of the same kind is taken.</summary>
        Friend Property Root As ToolBase
            Get
                Return mRoot
            End Get
            Set(value As ToolBase)
                If value IsNot Nothing AndAlso value.GetType() Is Me.GetType() Then
                    mRoot = value
                End If
            End Set
        End Property

        Protected Sub OnStateChanged()
            RaiseEvent StateChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub SharedPropsChanged(sender As Object, e As EventArgs)
            OnStateChanged()
        End Sub

        Protected Sub ItemClicked(sender As Object, e As EventArgs)
            RaiseEvent Clicked(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Creates the items that show this instance in a toolbar or a menu.</summary>
        Friend Function CreateItems(inMenu As Boolean) As ToolStripItem()
            If inMenu Then
                mItems = CreateMenuItems()
            Else
                mItems = CreateToolbarItems()
            End If
            AddHandler mRoot.StateChanged, AddressOf RootStateChanged
            RefreshItems()
            Return mItems
        End Function

        Private Sub RootStateChanged(sender As Object, e As EventArgs)
            RefreshItems()
        End Sub

        Protected Overridable Function CreateToolbarItems() As ToolStripItem()
            Dim button As New ToolStripButton()
            button.DisplayStyle = ToolStripItemDisplayStyle.Text
            AddHandler button.Click, AddressOf ItemClicked
            Return {button}
        End Function

        Protected Overridable Function CreateMenuItems() As ToolStripItem()
            Dim props As SharedProps = Me.SharedProps
            Dim item As New ToolStripMenuItem()
            If props.AppearancesSmall.Appearance IsNot Nothing Then
                item.Image = TryCast(props.AppearancesSmall.Appearance.Image, Image)
            End If
            item.ShortcutKeys = CType(props.Shortcut, Keys)
            AddHandler item.Click, AddressOf ItemClicked
            Return {item}
        End Function

        ''' <summary>Shows the root's caption, enabled state and visibility on the items.</summary>
        Protected Overridable Sub RefreshItems()
            Dim props As SharedProps = Me.SharedProps
            For Each item As ToolStripItem In mItems
                item.Enabled = props.Enabled
                item.Available = props.Visible
            Next
            If mItems.Length > 0 Then
                mItems(0).Text = props.Caption
            End If
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>A button that is checked or not; a click toggles Checked before ToolClick.</summary>
    Public Class StateButtonTool
        Inherits ToolBase

        Private mChecked As Boolean

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Sub New(key As String, optionSetKey As String)
            MyBase.New(key)
            Me.OptionSetKey = optionSetKey
        End Sub

        Public Property OptionSetKey As String
        Public Property MenuDisplayStyle As StateButtonMenuDisplayStyle
        Public Property ToolbarDisplayStyle As StateButtonToolbarDisplayStyle

        Public Property Checked As Boolean
            Get
                Return DirectCast(Root, StateButtonTool).mChecked
            End Get
            Set(value As Boolean)
                Dim main As StateButtonTool = DirectCast(Root, StateButtonTool)
                main.mChecked = value
                main.OnStateChanged()
            End Set
        End Property

        Protected Overrides Sub RefreshItems()
            MyBase.RefreshItems()
            Dim button As ToolStripButton = TryCast(mItems(0), ToolStripButton)
            If button IsNot Nothing Then
                button.Checked = Checked
            End If
            Dim menuItem As ToolStripMenuItem = TryCast(mItems(0), ToolStripMenuItem)
            If menuItem IsNot Nothing Then
                menuItem.Checked = Checked
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A drop-down list of its ValueList's items, shown after its caption. Text is the chosen
    ''' item's text and Value its DataValue; Text given before the list selects the matching item.
    ''' </summary>
    Public Class ComboBoxTool
        Inherits ToolBase

        Private mValueList As ValueList
        Private mSelectedIndex As Integer = -1
        Private mGivenText As String = ""
        Private mUpdating As Boolean

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Private ReadOnly Property Main As ComboBoxTool
            Get
                Return DirectCast(Root, ComboBoxTool)
            End Get
        End Property

        Public Property ValueList As ValueList
            Get
                If Main.mValueList Is Nothing Then
                    Main.mValueList = New ValueList()
                End If
                Return Main.mValueList
            End Get
            Set(value As ValueList)
                Main.mValueList = value
                Main.SelectText(Main.mGivenText)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return Main.mSelectedIndex
            End Get
            Set(value As Integer)
                Dim items As ValueListItemsCollection = Me.ValueList.ValueListItems
                If value < 0 OrElse value >= items.Count Then
                    Main.mSelectedIndex = -1
                Else
                    Main.mSelectedIndex = value
                    Main.mGivenText = items(value).DisplayText
                End If
                Main.OnStateChanged()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If Main.mSelectedIndex >= 0 Then
                    Return Me.ValueList.ValueListItems(Main.mSelectedIndex).DisplayText
                End If
                Return Main.mGivenText
            End Get
            Set(value As String)
                Main.SelectText(value)
            End Set
        End Property

        ''' <summary>The DataValue of the chosen item, or Nothing.</summary>
        Public ReadOnly Property Value As Object
            Get
                If Main.mSelectedIndex >= 0 Then
                    Return Me.ValueList.ValueListItems(Main.mSelectedIndex).DataValue
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>Keeps the text and chooses the first item showing it, if any.</summary>
        Private Sub SelectText(text As String)
            mGivenText = text
            mSelectedIndex = -1
            If mValueList IsNot Nothing Then
                For i As Integer = 0 To mValueList.ValueListItems.Count - 1
                    If mValueList.ValueListItems(i).DisplayText = text Then
                        mSelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            OnStateChanged()
        End Sub

        Protected Overrides Function CreateToolbarItems() As ToolStripItem()
            Dim combo As New ToolStripComboBox()
            combo.DropDownStyle = ComboBoxStyle.DropDownList
            combo.Width = 110
            AddHandler combo.SelectedIndexChanged, AddressOf ComboSelectedIndexChanged
            Return {New ToolStripLabel(), combo}
        End Function

        Private Sub ComboSelectedIndexChanged(sender As Object, e As EventArgs)
            If Not mUpdating Then
                Me.SelectedIndex = DirectCast(sender, ToolStripComboBox).SelectedIndex
            End If
        End Sub

        Protected Overrides Sub RefreshItems()
            MyBase.RefreshItems()
            If mItems.Length < 2 Then
                Return
            End If
            Dim combo As ToolStripComboBox = DirectCast(mItems(1), ToolStripComboBox)
            mUpdating = True
            Try
                combo.Items.Clear()
                For Each item As ValueListItem In Me.ValueList.ValueListItems
                    combo.Items.Add(item.DisplayText)
                Next
                combo.SelectedIndex = Me.SelectedIndex
            Finally
                mUpdating = False
            End Try
        End Sub
    End Class

    ''' <summary>A text box shown after its caption, showing and setting the tool's Text.</summary>
    Public Class TextBoxTool
        Inherits ToolBase

        Private mUpdating As Boolean

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Property EditAppearance As Appearance

        Protected Overrides Function CreateToolbarItems() As ToolStripItem()
            Dim box As New ToolStripTextBox()
            AddHandler box.TextChanged, AddressOf BoxTextChanged
            Return {New ToolStripLabel(), box}
        End Function

        Private Sub BoxTextChanged(sender As Object, e As EventArgs)
            If Not mUpdating Then
                Me.Text = DirectCast(sender, ToolStripTextBox).Text
            End If
        End Sub

        Protected Overrides Sub RefreshItems()
            MyBase.RefreshItems()
            If mItems.Length < 2 Then
                Return
            End If
            Dim box As ToolStripTextBox = DirectCast(mItems(1), ToolStripTextBox)
            mUpdating = True
            Try
                If box.Text <> Me.Text Then
                    box.Text = Me.Text
                End If
                If Me.SharedProps.Width > 0 Then
                    box.Width = Me.SharedProps.Width
                End If
            Finally
                mUpdating = False
            End Try
        End Sub
    End Class

    ''' <summary>Tools in order; reached by position or by key.</summary>
    Public Class ToolsCollection
        Inherits KeyedItems(Of ToolBase)

        Public Sub New()
            MyBase.New(Function(t) t.Key)
        End Sub
    End Class

    Public Class ToolbarSettings
        Public Property PaddingBottom As Integer
        Public Property ToolDisplayStyle As ToolDisplayStyle
    End Class

    ''' <summary>A toolbar: its Text names it, its tools are instances of the manager's tools.</summary>
    Public Class UltraToolbar
        Private ReadOnly mKey As String
        Private ReadOnly mTools As New ToolsCollection()
        Private ReadOnly mSettings As New ToolbarSettings()

        Public Sub New(key As String)
            mKey = key
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return mKey
            End Get
        End Property

        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property DockedPosition As DockedPosition = DockedPosition.Top
        Public Property DockedRow As Integer
        Public Property DockedColumn As Integer
        Public Property FloatingLocation As Point
        Public Property FloatingSize As Size

        Public ReadOnly Property Settings As ToolbarSettings
            Get
                Return mSettings
            End Get
        End Property

        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return mTools
            End Get
        End Property

        Public ReadOnly Property Tools As ToolsCollection
            Get
                Return mTools
            End Get
        End Property
    End Class

    Public Class ToolbarsCollection
        Inherits KeyedItems(Of UltraToolbar)

        Public Sub New()
            MyBase.New(Function(t) t.Key)
        End Sub
    End Class

    ''' <summary>A group of state buttons; kept, state buttons toggle on their own.</summary>
    Public Class OptionSet
        Private ReadOnly mKey As String

        Public Sub New(key As String)
            mKey = key
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return mKey
            End Get
        End Property
    End Class

    Public Class OptionSetsCollection
        Inherits System.Collections.ObjectModel.Collection(Of OptionSet)
    End Class

    ''' <summary>The tools of one side of the application menu.</summary>
    Public Class ApplicationMenuArea
        Private ReadOnly mTools As New ToolsCollection()

        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return mTools
            End Get
        End Property
    End Class

    Public Class ApplicationMenu
        Private ReadOnly mToolAreaLeft As New ApplicationMenuArea()

        Public ReadOnly Property ToolAreaLeft As ApplicationMenuArea
            Get
                Return mToolAreaLeft
            End Get
        End Property
    End Class

    ''' <summary>When Visible, the application menu's tools show in a menu above the toolbars.</summary>
    Public Class Ribbon
        Private ReadOnly mApplicationMenu As New ApplicationMenu()

        Public Property Visible As Boolean

        Public ReadOnly Property ApplicationMenu As ApplicationMenu
            Get
                Return mApplicationMenu
            End Get
        End Property
    End Class

    Public Class MenuSettings
        Public Property Appearance As Appearance
    End Class

    Public Class MiniToolbar
        Public Property ToolRowCount As Integer
    End Class

    ''' <summary>
    ''' Holds the tools and toolbars of a form and raises ToolClick when a tool is clicked. At EndInit
    ''' it links the toolbars' and menu's tools to its root tools and shows, in its top dock area, the
    ''' application menu (when the ribbon is visible) and the visible docked-top toolbars in
    ''' DockedRow order (unless HideToolbars). Floating toolbars and other dock positions are not shown.
    ''' </summary>
    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Public Event ToolClick As ToolClickEventHandler

        Private ReadOnly mTools As New ToolsCollection()
        Private ReadOnly mToolbars As New ToolbarsCollection()
        Private ReadOnly mOptionSets As New OptionSetsCollection()
        Private ReadOnly mRibbon As New Ribbon()
        Private ReadOnly mMenuSettings As New MenuSettings()
        Private ReadOnly mMiniToolbar As New MiniToolbar()
        Private ReadOnly mToolbarSettings As New ToolbarSettings()
        Private ReadOnly mDockAreas As New List(Of UltraToolbarsDockArea)
        Private mShown As Boolean

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Tools As ToolsCollection
            Get
                Return mTools
            End Get
        End Property

        Public ReadOnly Property Toolbars As ToolbarsCollection
            Get
                Return mToolbars
            End Get
        End Property

        Public ReadOnly Property OptionSets As OptionSetsCollection
            Get
                Return mOptionSets
            End Get
        End Property

        Public ReadOnly Property Ribbon As Ribbon
            Get
                Return mRibbon
            End Get
        End Property

        Public ReadOnly Property MenuSettings As MenuSettings
            Get
                Return mMenuSettings
            End Get
        End Property

        Public ReadOnly Property MiniToolbar As MiniToolbar
            Get
                Return mMiniToolbar
            End Get
        End Property

        Public ReadOnly Property ToolbarSettings As ToolbarSettings
            Get
                Return mToolbarSettings
            End Get
        End Property

        Public Property HideToolbars As Boolean
        Public Property Appearance As Appearance
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property Office2007UICompatibility As Boolean
        Public Property ShowFullMenusDelay As Integer
        Public Property UseOsThemes As DefaultableBoolean

        Friend Sub AddDockArea(area As UltraToolbarsDockArea)
            If Not mDockAreas.Contains(area) Then
                mDockAreas.Add(area)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If mShown Then
                Return
            End If
            mShown = True
            LinkTools(mRibbon.ApplicationMenu.ToolAreaLeft.NonInheritedTools)
            For Each toolbar As UltraToolbar In mToolbars
                LinkTools(toolbar.Tools)
            Next

            Dim top As UltraToolbarsDockArea = mDockAreas.Find(Function(a) a.DockedPosition = DockedPosition.Top)
            If top IsNot Nothing Then
                ShowInArea(top)
                ' Tools keep their shortcuts when no menu item shows them (hidden tools too).
                Dim form As Form = top.FindForm()
                If form IsNot Nothing Then
                    form.KeyPreview = True
                    AddHandler form.KeyDown, AddressOf FormKeyDown
                End If
            End If
        End Sub

        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            For Each tool As ToolBase In mTools
                If tool.SharedProps.Shortcut <> Shortcut.None AndAlso CType(tool.SharedProps.Shortcut, Keys) = e.KeyData AndAlso tool.SharedProps.Enabled AndAlso
                    Not mRibbon.ApplicationMenu.ToolAreaLeft.NonInheritedTools.Any(Function(t) t.Key = tool.Key) Then
                    e.SuppressKeyPress = True
                    ToolClicked(tool, EventArgs.Empty)
                End If
            Next
        End Sub

        Private Sub LinkTools(tools As ToolsCollection)
            For Each tool As ToolBase In tools
                tool.Root = mTools(tool.Key)
                AddHandler tool.Clicked, AddressOf ToolClicked
            Next
        End Sub

        ''' <summary>Docked controls stack from the last added down, so the menu is added first.</summary>
        Private Sub ShowInArea(area As UltraToolbarsDockArea)
            Dim menuTools As ToolsCollection = mRibbon.ApplicationMenu.ToolAreaLeft.NonInheritedTools
            If mRibbon.Visible AndAlso menuTools.Count > 0 Then
                Dim menu As New MenuStrip()
                Dim applicationItem As New ToolStripMenuItem("&File")
                For Each tool As ToolBase In menuTools
                    applicationItem.DropDownItems.AddRange(tool.CreateItems(True))
                Next
                menu.Items.Add(applicationItem)
                menu.Dock = DockStyle.Top
                area.Controls.Add(menu)
                ' As the form's main menu it also holds the buttons of a maximized MDI child.
                Dim form As Form = area.FindForm()
                If form IsNot Nothing AndAlso form.MainMenuStrip Is Nothing Then
                    form.MainMenuStrip = menu
                End If
            End If

            If Not HideToolbars Then
                Dim shown As List(Of UltraToolbar) = mToolbars.Where(Function(t) t.Visible AndAlso t.DockedPosition = DockedPosition.Top).
                    OrderBy(Function(t) t.DockedRow).ThenBy(Function(t) t.DockedColumn).ToList()
                For Each toolbar As UltraToolbar In shown
                    Dim strip As New ToolStrip()
                    strip.Text = toolbar.Text
                    strip.Dock = DockStyle.Top
                    For Each tool As ToolBase In toolbar.Tools
                        strip.Items.AddRange(tool.CreateItems(False))
                    Next
                    area.Controls.Add(strip)
                    strip.BringToFront()
                Next
            End If
            area.FitToContents()
        End Sub

        ''' <summary>A state button toggles first, so ToolClick reads its new Checked.</summary>
        Private Sub ToolClicked(sender As Object, e As EventArgs)
            Dim tool As ToolBase = DirectCast(sender, ToolBase)
            Dim stateButton As StateButtonTool = TryCast(tool, StateButtonTool)
            If stateButton IsNot Nothing Then
                stateButton.Checked = Not stateButton.Checked
            End If
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub
    End Class

    ''' <summary>
    ''' A panel docked on one side of the form (or container) that holds the toolbars shown there; it
    ''' is as thick as what it holds, so an empty area takes no room.
    ''' </summary>
    Public Class UltraToolbarsDockArea
        Inherits Panel

        Private mDockedPosition As DockedPosition = DockedPosition.Top
        Private mToolbarsManager As UltraToolbarsManager

        Public Sub New()
            Me.Dock = DockStyle.Top
        End Sub

        Public Property DockedPosition As DockedPosition
            Get
                Return mDockedPosition
            End Get
            Set(value As DockedPosition)
                mDockedPosition = value
                Select Case value
                    Case DockedPosition.Bottom
                        Me.Dock = DockStyle.Bottom
                    Case DockedPosition.Left
                        Me.Dock = DockStyle.Left
                    Case DockedPosition.Right
                        Me.Dock = DockStyle.Right
                    Case Else
                        Me.Dock = DockStyle.Top
                End Select
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return mToolbarsManager
            End Get
            Set(value As UltraToolbarsManager)
                mToolbarsManager = value
                If value IsNot Nothing Then
                    value.AddDockArea(Me)
                End If
            End Set
        End Property

        Public Property InitialResizeAreaExtent As Integer

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            FitToContents()
        End Sub

        Friend Sub FitToContents()
            Dim thickness As Integer = 0
            For Each child As Control In Me.Controls
                If Me.Dock = DockStyle.Left OrElse Me.Dock = DockStyle.Right Then
                    thickness += child.Width
                Else
                    thickness += child.Height
                End If
            Next
            If Me.Dock = DockStyle.Left OrElse Me.Dock = DockStyle.Right Then
                If Me.Width <> thickness Then
                    Me.Width = thickness
                End If
            ElseIf Me.Height <> thickness Then
                Me.Height = thickness
            End If
        End Sub
    End Class

End Namespace
