' Stand-in for Infragistics controls (Infragistics.Win.Misc: label, button, group box, panel), written from the program's calls.

Namespace Infragistics.Win.Misc

    Public Class UltraLabel
        Inherits Label
        Private ReadOnly mApp As New AppearanceHolder(Sub() Appearance.ApplyTo(Me))

        Public Property Appearance As Appearance
            Get
                Return mApp.Value
            End Get
            Set(value As Appearance)
                mApp.Value = value
            End Set
        End Property
    End Class

    Public Class UltraButton
        Inherits Button
    End Class

    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel whose child controls go into ClientArea (here the panel itself).</summary>
    Public Class UltraPanel
        Inherits Panel

        Public ReadOnly Property ClientArea As Panel
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace
