' Stand-in for the third-party grid control, which can't be had: the enumerations that the demo
' names. Two naming sets from two versions of the control are both here; names for the same thing
' share a value.
Namespace NET.MegaGrid

    Public Enum enumGridLayout
        megaGridLayout_Classic = 0
        GridGrayLayout = 0
        megaGridLayout_Curve = 1
        megaGridLayout_Arch = 2
        megaGridLayout_Bridge = 3
        megaGridLayout_Bulge = 4
        megaGridLayout_Notch = 5
        Vertical_None = 6
    End Enum

    Public Enum enumHorAlignment
        mLeft = 0
        Left = 0
        mCenter = 1
        Central = 1
    End Enum

    Public Enum enumCellEditType
        [ReadOnly] = 0
        mMultilineEditBox = 1
        mDoubleEditBox = 2
        MaskedTextBox = 3
        mRichTextBox = 4
        RTFTextBox = 4
        mComboBoxText = 5
        ComboBox = 5
        mImageBox = 6
        ImageOrIcon = 6
        mCheckBox = 7
        CheckBox = 7
        mDateTimePicker = 8
        DateTimePicker = 8
    End Enum

    Public Enum enumEditMode
        mInCellEditMode = 1
        InRow = 1
        EditPanel = 2
        EditPanelAndShowRow = 3
        PopupEditWindow = 4
        Batch = 5
    End Enum

    Public Enum enumLanguage
        ChineseSimplified
        ChineseTraditional
        mLanguage_English
        English = mLanguage_English
        French
        German
        Italiano
        Japanese
        Korean
        Portuguese
        Russian
        Spanish
    End Enum

    Public Enum enumAnnotateBorderMarker
        mTriangleBorderMarker
        Rectangle
    End Enum

    Public Enum enumArrowLineWidth
        mNormalArrowLineWidth
        Medium = mNormalArrowLineWidth
    End Enum

    Public Enum enumArrowSize
        mNormalArrow
        Medium = mNormalArrow
    End Enum

    Public Enum enumBoxStyle
        mGridShape
        ThreeD
    End Enum

    Public Enum enumElasticCordType
        mDottedLine
        Dash
    End Enum

End Namespace
