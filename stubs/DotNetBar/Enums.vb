' Stand-in for DevComponents DotNetBar: the enumeration values the designers set.
Namespace DevComponents.DotNetBar

    Public Enum eShortcut
        F1
        CtrlA
        CtrlC
        CtrlV
        CtrlX
        CtrlZ
        Del
        Ins
    End Enum

    Public Enum eDotNetBarStyle
        Office2003
    End Enum

    Public Enum eTabStripStyle
        OneNote
    End Enum

    Public Enum eTabStripAlignment
        Top
    End Enum

    Public Enum eTabLayoutType
        FixedWithNavigationBox
    End Enum

End Namespace
