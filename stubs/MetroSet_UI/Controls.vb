' Stand-in for the MetroSet_UI control library, which no package registry serves here: a switch
' and a combo box with only the members that GalviLix uses.
Imports System.Drawing
Imports System.Windows.Forms

Namespace MetroSet_UI.Controls
    ''' <summary>
    ''' An on or off switch; a click turns it over.
    ''' </summary>
    Public Class MetroSetSwitch
        Inherits Control

        Private _switched As Boolean

        Public Event SwitchedChanged(sender As Object)

        Public Property Switched As Boolean
            Get
                Return _switched
            End Get
            Set(value As Boolean)
                If value = _switched Then Return
                _switched = value
                Invalidate()
                RaiseEvent SwitchedChanged(Me)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Switched = Not Switched
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim knob As Integer = Height - 4
            e.Graphics.FillRectangle(If(_switched, Brushes.SteelBlue, Brushes.Gray), ClientRectangle)
            e.Graphics.FillRectangle(Brushes.White, If(_switched, Width - knob - 2, 2), 2, knob, knob)
        End Sub
    End Class

    Public Class MetroSetComboBox
        Inherits ComboBox
    End Class
End Namespace
