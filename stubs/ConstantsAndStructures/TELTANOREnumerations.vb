' Stand-in for the missing TELTANOR framework: enumerations (TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations).
' Every spelling the program uses is declared; spellings that mean the same thing share a value.
Namespace TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

    ' 0 = nothing editable (view, read-only, not yet known); 1 = adding a new record; 2 = changing a stored one.
    Public Enum DATA_FORM_MODE
        ViewMode = 0
        ViewOnly = 0 : ViewOnlyMode = 0 : VIEW_MODE = 0 : VFM_VIEW = 0 : TELTANOR_VIEW = 0 : DM_View = 0
        Read = 0 : READ_MODE = 0 : ReadOnlyMode = 0 : READONLY_MODE_NO_REC = 0 : INSPECT_MODE = 0
        DISPLAY = 0 : browse_mode = 0 : NONE = 0 : modeNotOpen = 0 : eNoDisplay = 0 : TBD_MODE = 0
        Add = 1
        ADD_MODE = 1 : ADD_NEW_MODE = 1 : ADD_RECORD_MODE = 1 : AddMode = 1 : DFMAdd = 1 : eAddNew = 1
        TELTANOR_ADD = 1 : NoInstances = 1
        Change = 2
        CHANGE_MODE = 2 : CHANGE_RECORD_MODE = 2 : ChangeMode = 2 : EditMode = 2 : ModifyRecords = 2
        UPDATE = 2 : UPDATE_MODE = 2 : Write = 2
    End Enum

    ' What a text box accepts.
    Public Enum TELTANORTextSpec
        None = 0                          ' any text
        TELTANORNoSpec = 0 : NoSpec = 0 : qssNone = 0 : AnyChar = 0 : All = 0 : Any = 0 : AnyText = 0
        BasicText = 0 : FreeText = 0 : Normal = 0 : NormalText = 0 : OnlyAnyString = 0 : qtsGeneral = 0
        Text = 0 : faAllASCII = 0 : SpecPrintableChars = 0
        Alphanumeric = 1                  ' letters and digits
        ALPHA_NUMERIC = 1 : Alphanum = 1 : ContentSpecAlphaNumeric = 1 : OnlyAlphaNumeric = 1
        Alphabetic = 1                    ' a character field: ucBargainingUnit gives it to alphanumeric codes, frmOP12Numeric to months
        UpperCaseAlphaNumeric = 2         ' letters and digits, upper case
        faUpperAndNumeric = 2
        Uppercase = 3                     ' any text, upper case
        Text_Uppercase_Only_24 = 3
        Numeric = 5                       ' a number (decimals as the box's precision allows)
        Number = 5
        Integers = 6                      ' digits only
        [Integer] = 6 : IntegerNumber = 6 : Integer_Numeric = 6 : NumbersOnly = 6 : Digit = 6 : faNumericOnly = 6
        MoneyValue = 7                    ' an amount of money
        OnlyValidMoneyFormat = 7
        UppercaseFirstWordLetters = 8     ' each word starts upper case
    End Enum

    ' Where a control's caption label stands.
    Public Enum TELTANORCaptionlabelPosition
        None = 0
        Left = 1
        qcpLeft = 1 : LeftOf = 1 : ToTheLeft = 1 : HorizontalLeft = 1 : LeftCentered = 1
        LeftTop = 2
        LeftOfControlTopAligned = 2 : LeftTopJustifiedVertically = 2
        Top = 3
        Above = 3 : sdAbove = 3 : North = 3 : qspNorth = 3
        TopLeft = 4
        qctopleft = 4
        RightTop = 5
        [Default] = 6
        AsApplication = 6 : qsscbDefault = 6
        AutoSize = 7
        Location = 8                      ' the label keeps its own location
    End Enum

    Public Enum TELTANORStatusStripMode
        Standard = 0
        Normal = 0 : General = 0 : [Nothing] = 0 : TELTANOR = 0 : WithDefaultManager = 0 : STATUS_MODE = 0
        UIOnly = 0 : RECORD = 0 : DataEntry = 0 : Form = 0 : ComboBox = 0 : ChangeOnly = 0
        ManyEditableRecordsPending = 0 : MODAL_FORM_STYLE = 0
        TwoStrips = 1
        AllStrips = 1 : FormWithPanel = 1
        TELTANOR_ONEBAR = 2
        SSMSmall = 2
    End Enum

    ' Callers write the first letter of the name, so the values other than Null/Unknown stay distinct.
    Public Enum GENDERINFO
        Null = 0
        Unknown = 0
        Male = 1
        Female = 2
        NonBinary = 3
        UnSpecified = 4
        UnSpecifiedMale = 5
        UnSpecifiedFemale = 6
        Probable_Male = 7
        Probable_Female = 8
        Both = 9
        Neither = 10
        NA = 11
    End Enum

    Public Enum TELTANORDatePickerStyle
        DateTimePicker = 0
        Traditional = 0 : [Single] = 0
        Calendar = 1
        CustomDate = 2
        ClearAndOrStartOrEnd = 3
        phPlainWithNullable = 4
        ucdpFull = 5
        DateAndTime = 6
        Hybrid = 7
    End Enum

    Public Enum TELTANORDateTimeFormat
        ShortDate = 0                     ' MM/dd/yyyy
        SystemShortDate = 0 : Xshort = 0 : S = 0 : MMDDYYYY = 0
        dd_MMM_yyyy = 1                   ' dd-MMM-yyyy
        ucdEuropeanFormat = 2             ' dd/MM/yyyy
    End Enum

    ' What a date box does with text that is not a date.
    Public Enum TELTANORDateOnErrorSpecs
        Blank = 0
        EmptyTheTextBox = 0 : DefaultToBlankOnError = 0
        CurrentDate = 1
        ucdeLeaveasEntered = 2
        NoError = 2 : None = 2
    End Enum

    Public Enum TELTANORControlGrowToFitSpecs
        None = 0
        ctNone = 0 : ucgNone = 0 : GrowNotAllowed = 0 : GrowNeither = 0
    End Enum

    Public Enum TELTANORColumnType
        All = 0
    End Enum

End Namespace
