' Stand-in for the Infragistics.Win enumerations the forms set (their values only select looks).
Namespace Global.Infragistics.Win

    ''' <summary>
    ''' Some enums, such as UIElementBorderStyle and TextTrimming, have fewer members than the
    ''' library's, so a library member that is not listed fails to compile here.
    ''' </summary>
    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum DropDownStyle
        [Default]
        DropDown
        DropDownList
    End Enum

    Public Enum GradientAlignment
        [Default]
        Element
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Vertical
        Horizontal
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default]
        Top
        Middle
        Bottom
    End Enum

    Public Enum HeaderStyle
        [Default]
        WindowsXPCommand
        XPThemed
    End Enum

    Public Enum ImageBackgroundStyle
        [Default]
        Stretched
    End Enum

    Public Enum TextRenderingMode
        [Default]
        GDI
        GDIPlus
    End Enum

    Public Enum TextTrimming
        [Default]
        None
        Character
        EllipsisCharacter
    End Enum

    Public Enum ToolTipImage
        [Default]
        None
        Info
        [Error]
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Dotted
        Inset
    End Enum

End Namespace
