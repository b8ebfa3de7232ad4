' Stand-in for the SandDock docking library (TD.SandDock.Rendering, not available here): the renderers
' the program picks. They only record the choice; every container draws in one plain style.
Namespace TD.SandDock.Rendering

    Public MustInherit Class RendererBase
    End Class

    Public Class EverettRenderer
        Inherits RendererBase
    End Class

    Public Class Office2003Renderer
        Inherits RendererBase
    End Class

    Public Class WhidbeyRenderer
        Inherits RendererBase
    End Class

End Namespace
