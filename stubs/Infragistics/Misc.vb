' Stand-in for Infragistics.Win.Misc (not served here): the label and button that galvotix uses,
' built on the Windows Forms Label and Button, with only the members it calls.
Namespace Infragistics.Win.Misc

    ''' <summary>A Label whose Appearance colours, image and text alignment are applied to it.</summary>
    Public Class UltraLabel
        Inherits Label

        Private mAppearance As Appearance

        ''' <summary>Colours set on it later, e.g. from the form's Load, show at once.</summary>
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
                    ApplyAppearance()
                End If
            End Set
        End Property

        Private Sub AppearanceChanged(sender As Object, e As EventArgs)
            ApplyAppearance()
        End Sub

        ''' <summary>Colours left empty keep the label's own (inherited) colours.</summary>
        Private Sub ApplyAppearance()
            If Not mAppearance.ForeColor.IsEmpty Then
                Me.ForeColor = mAppearance.ForeColor
            End If
            If Not mAppearance.BackColor.IsEmpty Then
                Me.BackColor = mAppearance.BackColor
            End If
            ' An image given by name only (not an Image) is not loaded, so none shows.
            Me.Image = TryCast(mAppearance.Image, Image)
            Me.TextAlign = ToContentAlignment(mAppearance.TextHAlignAsString, mAppearance.TextVAlignAsString)
        End Sub

        ''' <summary>"Left"/"Center"/"Right" and "Top"/"Middle"/"Bottom"; anything else is left/top.</summary>
        Private Shared Function ToContentAlignment(hAlign As String, vAlign As String) As ContentAlignment
            Dim column As Integer = 0
            Dim row As Integer = 0
            Select Case hAlign
                Case "Center"
                    column = 1
                Case "Right"
                    column = 2
            End Select
            Select Case vAlign
                Case "Middle"
                    row = 1
                Case "Bottom"
                    row = 2
            End Select
            ' ContentAlignment values are bit flags: 1, 2, 4 on the top row, then times 16 per row.
            Return CType((1 << column) << (4 * row), ContentAlignment)
        End Function
    End Class

    ''' <summary>A plain Windows Forms Button.</summary>
    Public Class UltraButton
        Inherits Button
    End Class

End Namespace
