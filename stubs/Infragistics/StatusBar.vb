' Stand-in for Infragistics.Win.UltraWinStatusBar (not served here): the status bar that galvotix
' uses, built on the Windows Forms StatusStrip with one ToolStripStatusLabel per panel.
Namespace Infragistics.Win.UltraWinStatusBar

    Public Enum PanelStyle
        Text
        MDIList
    End Enum

    Public Enum PanelSizingMode
        Fixed
        Automatic
        Spring
    End Enum

    ''' <summary>A StatusStrip docked at the bottom of its form; its panels are reached by key.</summary>
    Public Class UltraStatusBar
        Inherits StatusStrip

        Private mAppearance As Appearance
        Private ReadOnly mPanels As UltraStatusPanelsCollection

        Public Sub New()
            mPanels = New UltraStatusPanelsCollection(Me)
            Me.Dock = DockStyle.Bottom
        End Sub

        Public ReadOnly Property Panels As UltraStatusPanelsCollection
            Get
                Return mPanels
            End Get
        End Property

        ''' <summary>Its BackColor, when given, colours the bar.</summary>
        Public Property Appearance As Appearance
            Get
                If mAppearance Is Nothing Then
                    mAppearance = New Appearance()
                End If
                Return mAppearance
            End Get
            Set(value As Appearance)
                mAppearance = value
                If value IsNot Nothing AndAlso Not value.BackColor.IsEmpty Then
                    Me.BackColor = value.BackColor
                End If
            End Set
        End Property
    End Class

    ''' <summary>The panels of a status bar, in the order shown.</summary>
    Public Class UltraStatusPanelsCollection
        Inherits KeyedItems(Of UltraStatusPanel)

        Private ReadOnly mOwner As UltraStatusBar

        Friend Sub New(owner As UltraStatusBar)
            MyBase.New(Function(p) p.Key)
            mOwner = owner
        End Sub

        Public Overloads Function Add(key As String, style As PanelStyle) As UltraStatusPanel
            Dim panel As New UltraStatusPanel()
            panel.Key = key
            panel.Style = style
            Add(panel)
            Return panel
        End Function

        Protected Overrides Sub InsertItem(index As Integer, panel As UltraStatusPanel)
            MyBase.InsertItem(index, panel)
            mOwner.Items.Add(panel.Label)
        End Sub
    End Class

    ''' <summary>
    ''' A panel showing its Text and its Appearance image and text colour; changes show at once,
    ''' also when made from another thread. A panel of style MDIList is shown as a plain panel.
    ''' </summary>
    Public Class UltraStatusPanel
        Friend ReadOnly Label As New ToolStripStatusLabel()
        Private mAppearance As Appearance
        Private mText As String = ""
        Private mSizingMode As PanelSizingMode = PanelSizingMode.Fixed
        Private mWidth As Integer = 100

        Public Sub New()
            Label.TextAlign = ContentAlignment.MiddleLeft
            Label.BorderSides = ToolStripStatusLabelBorderSides.Right
            Label.BorderStyle = Border3DStyle.Etched
            Apply()
        End Sub

        Public Property Key As String

        Public Property Style As PanelStyle

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                Apply()
            End Set
        End Property

        Public Property Appearance As Appearance
            Get
                If mAppearance Is Nothing Then
                    Me.Appearance = New Appearance()
                End If
                Return mAppearance
            End Get
            Set(value As Appearance)
                If mAppearance IsNot Nothing Then
                    RemoveHandler mAppearance.Changed, AddressOf AppearanceChanged
                End If
                mAppearance = value
                If mAppearance IsNot Nothing Then
                    AddHandler mAppearance.Changed, AddressOf AppearanceChanged
                End If
                Apply()
            End Set
        End Property

        ''' <summary>Automatic fits the text but keeps at least Width; Spring takes the room left.</summary>
        Public Property SizingMode As PanelSizingMode
            Get
                Return mSizingMode
            End Get
            Set(value As PanelSizingMode)
                mSizingMode = value
                Apply()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                Apply()
            End Set
        End Property

        Private Sub AppearanceChanged(sender As Object, e As EventArgs)
            Apply()
        End Sub

        ''' <summary>Shows the panel's settings on its label, on the thread of the status bar.</summary>
        Private Sub Apply()
            Dim bar As ToolStrip = Label.Owner
            If bar IsNot Nothing AndAlso bar.IsHandleCreated AndAlso bar.InvokeRequired Then
                bar.BeginInvoke(New MethodInvoker(AddressOf Apply))
                Return
            End If
            Label.Text = mText
            If mAppearance IsNot Nothing Then
                ' An image given by name only (not an Image) is not loaded, so none shows.
                Label.Image = TryCast(mAppearance.Image, Image)
                Label.ForeColor = mAppearance.ForeColor
            End If
            Label.Spring = (mSizingMode = PanelSizingMode.Spring)
            Select Case mSizingMode
                Case PanelSizingMode.Fixed
                    Label.AutoSize = False
                    Label.Width = mWidth
                Case PanelSizingMode.Automatic
                    Label.AutoSize = True
                    If Label.Width < mWidth Then
                        Label.AutoSize = False
                        Label.Width = mWidth
                    End If
                Case Else
                    Label.AutoSize = True
            End Select
        End Sub
    End Class

End Namespace
