' Stand-in for the host's Logic.NET.Win.Base library: the session handed to the host's screens, with
' its common keyboard functions and access rights.
Imports Logic.NET.Global
Imports Logic.NET.Forms.Common

Namespace Logic.NET.Win.Base

    Public Class ClassGlobalBase
        Public Sub New(ByVal paraClsLogicGlobal As ClassLOGICGlobal)
            ClsLogicGlobal = paraClsLogicGlobal
        End Sub

        Public ReadOnly Property ClsLogicGlobal As ClassLOGICGlobal
        Public ReadOnly Property ClsCommFunc As New ClassCommFunc
        Public ReadOnly Property ClsAccessRights As New ClassAccessRights
    End Class

    Public Class ClassCommFunc
        ''' <summary>
        ''' Enter moves the focus to the next control in the tab order of the form that has it.
        ''' </summary>
        Public Sub EnterPress(ByVal paraKeyCode As Keys)
            If paraKeyCode <> Keys.Enter Then Exit Sub
            For Each VarForm As Form In Application.OpenForms
                If VarForm.ContainsFocus Then VarForm.SelectNextControl(VarForm.ActiveControl, True, True, True, True)
            Next
        End Sub
    End Class

End Namespace
