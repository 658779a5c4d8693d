' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: the enumerations the program uses.
Namespace C1.Win.FlexGrid

    Public Enum CheckEnum
        None
        Checked
        Unchecked
    End Enum

    Public Enum TextAlignEnum
        CenterTop
        CenterCenter
        CenterBottom
    End Enum

    Public Enum AllowResizingEnum
        None
        Both
        ColumnsUniform
    End Enum

    Public Enum AllowDraggingEnum
        None
        Both
    End Enum

    Public Enum AllowSortingEnum
        None
    End Enum

    Public Enum DropModeEnum
        None
        Manual
    End Enum

    Public Enum ShowButtonsEnum
        WithFocus
        Always
    End Enum

    <Flags>
    Public Enum PrintGridFlags
        FitToPage = 1
        ShowPageSetupDialog = 2
    End Enum

End Namespace

Namespace C1.Win.FlexGrid.Util.BaseControls

    Public Enum BorderStyleEnum
        FixedSingle
        Light3D
    End Enum

End Namespace
