' Stands in for the commercial DevComponents.DotNetBar library: the enumerations the designers use.

''' <summary>How a ButtonItem shows its image and text.</summary>
Public Enum eButtonStyle
    [Default]
    ImageAndText
End Enum

''' <summary>The look of a Bar; StyleManagerControlled takes the colour of the StyleManager.</summary>
Public Enum eDotNetBarStyle
    [Default]
    StyleManagerControlled
End Enum

''' <summary>The kind of a Bar.</summary>
Public Enum eBarType
    Toolbar
    DockWindow
End Enum

''' <summary>Where an item sits on its Bar.</summary>
Public Enum eItemAlignment
    Near
    Far
End Enum

''' <summary>When an item is shown in a menu.</summary>
Public Enum eMenuVisibility
    VisibleAlways
End Enum

''' <summary>The colour of a super tooltip.</summary>
Public Enum eTooltipColor
    [Default]
End Enum

''' <summary>The kind of a Balloon.</summary>
Public Enum eBallonStyle
    Balloon
    Alert
End Enum

''' <summary>How an alert Balloon appears.</summary>
Public Enum eAlertAnimation
    None
    BottomToTop
End Enum
