' Stand-in for Infragistics.Win.AppStyling (not served here): the style library loader and the
' styler of ordinary controls that galvotix uses. Styles are not drawn; the settings are kept.
Imports System.ComponentModel

Namespace Infragistics.Win.AppStyling

    ''' <summary>Loads an application style library (.isl); here only its file name is kept.</summary>
    Public NotInheritable Class StyleManager

        Private Shared sFileName As String

        Private Sub New()
        End Sub

        Public Shared Sub Load(fileName As String)
            sFileName = fileName
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.AppStyling.Runtime

    ''' <summary>Style settings of one ordinary control.</summary>
    Public Class InboxControlStyleSettings

        Public Sub New(enabled As DefaultableBoolean)
            Me.Enabled = enabled
        End Sub

        Public Property Enabled As DefaultableBoolean
    End Class

    ''' <summary>Keeps the style settings the designer gives each control.</summary>
    Public Class InboxControlStyler
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly mSettings As New Dictionary(Of Control, InboxControlStyleSettings)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetStyleSettings(control As Control, settings As InboxControlStyleSettings)
            mSettings(control) = settings
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
