' Stand-in for the host's Logic.NET.UI.Controls library: its combo box.
Namespace Logic.NET.UI.Controls

    Public Class ucLogicCombo
        Inherits ComboBox

        Public Sub New(ByVal paraContainer As System.ComponentModel.IContainer)
            paraContainer.Add(Me)
        End Sub

        Public Property ListIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public Sub RaiseValidated()
            OnValidated(EventArgs.Empty)
        End Sub
    End Class

End Namespace
