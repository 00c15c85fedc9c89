Namespace PopupControl
    ''' <summary>
    ''' Popup form animation mode
    ''' </summary>
    <Flags(), CLSCompliant(True), System.ComponentModel.ToolboxItem(False)> _
     Public Enum PopupAnimations
        ''' <summary>
        ''' Flags lets modes be combined with Or, e.g. LeftToRight Or Slide = &amp;H40001. None has
        ''' no bits, so HasFlag(None) is always True.
        ''' </summary>
        None = 0
        LeftToRight = 1                    ' native WINAPI flag support -- uses slide or blend based on property set
        RightToLeft = 2                    ' native WINAPI flag support -- uses slide or blend based on property set
        TopToBottom = 4                    ' native WINAPI flag support -- uses slide or blend based on property set
        BottomToTop = 8                    ' native WINAPI flag support -- uses slide or blend based on property set
        Center = &H10                      ' native WINAPI flag support
        Slide = &H40000                    ' native WINAPI flag support combined with Left/Right/Top/Bottom
        Blend = &H80000                    ' native WINAPI flag support -- use only by itself
        ''' <summary>
        ''' Roll and SystemDefault carry no native flag note, unlike the values above.
        ''' </summary>
        Roll = &H100000
        SystemDefault = &H200000
    End Enum
End Namespace
