' The program's half of the ToolTipEx balloon stand-in (the library itself, stubs/ToolTipEx, holds the
' global ToolTipEx namespace with MessageBalloon and MessageTip). The code also names
' Password_Generator.ToolTipEx.TooltipIcon and .MessageTip, which live here. The icon values equal
' System.Windows.Forms.ToolTipIcon's, to which they are converted when a balloon is shown.
Namespace ToolTipEx

    Public Enum TooltipIcon
        Info = 1
        Warning = 2
        [Error] = 3
    End Enum

    Public Class MessageTip
        Inherits Global.ToolTipEx.MessageTip
    End Class

End Namespace
