' Stand-in for the host's Logic.NET.LogicCommDll library: the answers of its message boxes.
Namespace Logic.NET.LogicCommDll

    Public Enum LogicMsgBoxResult
        Yes = 6
    End Enum

End Namespace
