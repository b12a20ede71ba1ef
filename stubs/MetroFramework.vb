' Stand-in for MetroModernUI (MetroFramework), which is not to be had here: only the members that src/ calls.
Namespace MetroFramework.Forms
    ''' <summary>A plain window in place of the Metro-styled form.</summary>
    Public Class MetroForm
        Inherits Form
    End Class
End Namespace

Namespace MetroFramework.Controls
    ''' <summary>A flat, link-like button.</summary>
    Public Class MetroLink
        Inherits Button

        Public Property UseSelectable As Boolean

        Public Sub New()
            Me.FlatStyle = FlatStyle.Flat
            Me.FlatAppearance.BorderSize = 0
        End Sub
    End Class
End Namespace
