' Stand-in for Infragistics.Win.UltraWinEditors (not served here): the text and date/time editors
' that galvotix uses, built on the Windows Forms TextBox and DateTimePicker.
Imports System.ComponentModel
Imports System.Globalization

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>A TextBox that raises ValueChanged on every change of its text, e.g. each key typed.</summary>
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Event ValueChanged As EventHandler

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A DateTimePicker showing date and time as MaskInput says; Value is the Date, or Nothing
    ''' when no date was given (the picker then still shows its last date).
    ''' </summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private mMaskInput As String = "{date}"
        Private mHasValue As Boolean = True

        Public Sub New()
            Me.Format = DateTimePickerFormat.Custom
            Me.CustomFormat = ToCustomFormat(mMaskInput)
        End Sub

        Public Shadows Property Value As Object
            Get
                If mHasValue Then
                    Return MyBase.Value
                End If
                Return Nothing
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    mHasValue = False
                Else
                    Me.DateTime = CDate(value)
                End If
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return MyBase.Value
            End Get
            Set(value As Date)
                MyBase.Value = value
                mHasValue = True
            End Set
        End Property

        ''' <summary>"{date}", "{time}" and "{longtime}" stand for this culture's patterns.</summary>
        Public Property MaskInput As String
            Get
                Return mMaskInput
            End Get
            Set(value As String)
                mMaskInput = value
                Me.CustomFormat = ToCustomFormat(value)
            End Set
        End Property

        Private Shared Function ToCustomFormat(mask As String) As String
            Dim patterns As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Return mask.Replace("{date}", patterns.ShortDatePattern) _
                       .Replace("{longtime}", patterns.LongTimePattern) _
                       .Replace("{time}", patterns.ShortTimePattern)
        End Function

        ''' <summary>A click takes the focus first, so the part clicked shows selected (Mono does not).</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Me.Focused Then
                Me.Focus()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>A date the user picks counts as a value again.</summary>
        Protected Overrides Sub OnValueChanged(e As EventArgs)
            mHasValue = True
            MyBase.OnValueChanged(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
