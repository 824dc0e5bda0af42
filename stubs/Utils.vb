' Stand-in for DevExpress WinForms (DevExpress.Utils), which no registry here serves: only what src/ uses.
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum FormatType
        None
        Custom
    End Enum

    ''' <summary>A part that the designer brackets with BeginInit/EndInit, which have nothing to do here.</summary>
    Public MustInherit Class InitializablePart
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A control that the designer brackets with BeginInit/EndInit, which have nothing to do here.</summary>
    Public MustInherit Class InitializableControl
        Inherits Control
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
