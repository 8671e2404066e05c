''' <summary>
''' Display and binding options for queries; New fills the defaults through Class_Init.
''' </summary>
<System.Runtime.InteropServices.ProgId("aqtoptions_NET.aqtoptions")> Public Class aqtoptions
    Inherits System.MarshalByRefObject
    ''' <summary>
    ''' Each field backs the public property of the same name without the mvar prefix. The setters
    ''' store values unchanged and never validate them, so any range or format rule must be kept by
    ''' the caller.
    ''' </summary>
    Private mvardo_unicode As Boolean
    Private mvardeferred_prepare As Boolean
    Private mvarunicode_cols As Boolean
    Private mvarUse_GetData As Boolean
    Private mvarshowblob As Boolean
    Private mvarshow_blobs As Boolean
    Private mvarshow_clobs As Boolean
    Private mvarshow_longvarchar As Boolean
    Private mvarBindAsChar As Boolean
    Private mvarcont_on_fetch_err As Boolean
    Private mvaralways_use_period_delim As Boolean
    Private mvarreplace_hex00 As Boolean
    ''' <summary>
    ''' Class_Init sets this to 1000. It is an Integer, so the setter also accepts zero or a
    ''' negative number, and GetOptions reports whatever is stored.
    ''' </summary>
    Private mvarmaxcol As Integer
    ''' <summary>
    ''' This is a Short, and Class_Init starts it at 1. Any Short value passes through the setter.
    ''' </summary>
    Private mvaroptbin As Short
    Private mvaruse_comma_dec_delimiter As Boolean
    Private mvarshow_varchar_len As Boolean
    Private mvardate_format As String
    Private mvartime_format As String
    Private mvarlobfiledir As String
    Private mvarshow_zero_time As Boolean
    ''' <summary>
    ''' This is a Short, and Class_Init starts it at 2. Like optbin, it accepts any Short.
    ''' </summary>
    Private mvarAsyncMode As Short
    Private mvarTimeStampFix As Boolean
    Private mvarColtypeFix As Boolean
    Private mvarSupportUnSignedColumns As Boolean
    Private mvarBindTimestampToChar As Boolean
    ''' <summary>
    ''' Empty by default; stored as given, with no check that the directory exists.
    ''' </summary>
    Public Property lobfiledir() As String
        Get
            lobfiledir = mvarlobfiledir
        End Get
        Set(ByVal value As String)
            mvarlobfiledir = value
        End Set
    End Property

    ''' <summary>
    ''' Fixed-order, comma-separated Name=Value list with booleans as True or False; with defaults
    ''' it begins "Maxcol=1000,BindAsChar=False,UseGetData=False". Values are not escaped, so a date
    ''' or time format containing a comma or "=" makes the list ambiguous to split.
    ''' </summary>
    Public Function GetOptions() As String
        ' The pairs are built with & concatenation in a fixed order. With defaults the result
        ' holds 19 Name=Value pairs. Neither "yyyy-MM-dd" nor "HH:mm:ss" contains a comma or "=",
        ' so splitting on commas and then on the first "=" recovers every default pair.
        Dim rc As String
        rc = ""
        ' Integer.ToString gives the decimal digits, so the default produces "Maxcol=1000".
        rc = rc & "Maxcol=" & mvarmaxcol.ToString
        rc = rc & ",BindAsChar=" & mvarBindAsChar.ToString
        rc = rc & ",UseGetData=" & mvarUse_GetData.ToString
        ' If date_format was set to Nothing, VB's & treats it as an empty string. The entry then
        ' becomes "DateFormat=" with no value, and no exception is raised.
        rc = rc & ",DateFormat=" & mvardate_format
        rc = rc & ",TimeFormat=" & mvartime_format
        rc = rc & ",DoUnicode=" & mvardo_unicode.ToString
        rc = rc & ",UnicodeCols=" & mvarunicode_cols.ToString
        ' showblob is reported as ShowLOBs and show_blobs as ShowBlobs; they are separate flags.
        rc = rc & ",ShowLOBs=" & mvarshowblob.ToString
        rc = rc & ",ShowBlobs=" & mvarshow_blobs.ToString()
        rc = rc & ",ShowClobs=" & mvarshow_clobs.ToString
        rc = rc & ",ShowLongVarchar=" & mvarshow_longvarchar.ToString
        rc = rc & ",ShowVarcharLen=" & mvarshow_varchar_len.ToString
        ' The Short prints in decimal, so the default entry reads "OptBin=1".
        rc = rc & ",OptBin=" & mvaroptbin.ToString
        rc = rc & ",ReplaceHex00=" & mvarreplace_hex00.ToString
        rc = rc & ",DeferredPrepare=" & mvardeferred_prepare.ToString
        rc = rc & ",ContFetchErr=" & mvarcont_on_fetch_err.ToString
        rc = rc & ",AlwaysUsePeriodDelim=" & mvaralways_use_period_delim.ToString
        ' use_comma_dec_delimiter appears under the label UseDecDelim.
        rc = rc & ",UseDecDelim=" & mvaruse_comma_dec_delimiter.ToString
        ' lobfiledir, AsyncMode, TimeStampFix, ColtypeFix, SupportUnSignedColumns and
        ' BindTimestampToChar are left out of this string.
        rc = rc & ",ShowZeroTime=" & mvarshow_zero_time.ToString
        ' Each pair after the first carries its own leading comma, so the string has no trailing
        ' comma. With defaults it ends ",ShowZeroTime=False".
        GetOptions = rc
    End Function
    ''' <summary>
    ''' Any string is stored here, including Nothing or a pattern that is not a valid format. Within
    ''' this class the value is only echoed by GetOptions, so a bad pattern raises no error at this
    ''' point.
    ''' </summary>
    Public Property time_format() As String
        Get
            time_format = mvartime_format
        End Get
        Set(ByVal Value As String)
            mvartime_format = Value
        End Set
    End Property
    Public Property date_format() As String
        Get
            date_format = mvardate_format
        End Get
        Set(ByVal Value As String)
            mvardate_format = Value
        End Set
    End Property
    Public Property show_varchar_len() As Boolean
        Get
            show_varchar_len = mvarshow_varchar_len
        End Get
        Set(ByVal Value As Boolean)
            mvarshow_varchar_len = Value
        End Set
    End Property
    Public Property use_comma_dec_delimiter() As Boolean
        Get
            use_comma_dec_delimiter = mvaruse_comma_dec_delimiter
        End Get
        Set(ByVal Value As Boolean)
            mvaruse_comma_dec_delimiter = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter does no range check on this Short.
    ''' </summary>
    Public Property optbin() As Short
        Get
            optbin = mvaroptbin
        End Get
        Set(ByVal Value As Short)
            mvaroptbin = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting 0 or a negative number is accepted as-is and shows up in GetOptions as that number.
    ''' </summary>
    Public Property maxcol() As Integer
        Get
            maxcol = mvarmaxcol
        End Get
        Set(ByVal Value As Integer)
            mvarmaxcol = Value
        End Set
    End Property
    Public Property replace_hex00() As Boolean
        Get
            replace_hex00 = mvarreplace_hex00
        End Get
        Set(ByVal Value As Boolean)
            mvarreplace_hex00 = Value
        End Set
    End Property
    Public Property always_use_period_delim() As Boolean
        Get
            always_use_period_delim = mvaralways_use_period_delim
        End Get
        Set(ByVal Value As Boolean)
            mvaralways_use_period_delim = Value
        End Set
    End Property
    Public Property cont_on_fetch_err() As Boolean
        Get
            cont_on_fetch_err = mvarcont_on_fetch_err
        End Get
        Set(ByVal Value As Boolean)
            mvarcont_on_fetch_err = Value
        End Set
    End Property
    Public Property BindAsChar() As Boolean
        Get
            BindAsChar = mvarBindAsChar
        End Get
        Set(ByVal Value As Boolean)
            mvarBindAsChar = Value
        End Set
    End Property
    Public Property show_longvarchar() As Boolean
        Get
            show_longvarchar = mvarshow_longvarchar
        End Get
        Set(ByVal Value As Boolean)
            mvarshow_longvarchar = Value
        End Set
    End Property
    Public Property show_clobs() As Boolean
        Get
            show_clobs = mvarshow_clobs
        End Get
        Set(ByVal Value As Boolean)
            mvarshow_clobs = Value
        End Set
    End Property
    Public Property show_blobs() As Boolean
        Get
            show_blobs = mvarshow_blobs
        End Get
        Set(ByVal Value As Boolean)
            mvarshow_blobs = Value
        End Set
    End Property
    Public Property showblob() As Boolean
        Get
            showblob = mvarshowblob
        End Get
        Set(ByVal Value As Boolean)
            mvarshowblob = Value
        End Set
    End Property
    Public Property Use_GetData() As Boolean
        Get
            Use_GetData = mvarUse_GetData
        End Get
        Set(ByVal Value As Boolean)
            mvarUse_GetData = Value
        End Set
    End Property
    Public Property unicode_cols() As Boolean
        Get
            unicode_cols = mvarunicode_cols
        End Get
        Set(ByVal Value As Boolean)
            mvarunicode_cols = Value
        End Set
    End Property
    Public Property deferred_prepare() As Boolean
        Get
            deferred_prepare = mvardeferred_prepare
        End Get
        Set(ByVal Value As Boolean)
            mvardeferred_prepare = Value
        End Set
    End Property
    Public Property do_unicode() As Boolean
        Get
            do_unicode = mvardo_unicode
        End Get
        Set(ByVal Value As Boolean)
            mvardo_unicode = Value
        End Set
    End Property


    ''' <summary>
    ''' This is the last option that GetOptions reports.
    ''' </summary>
    Public Property show_zero_time() As Boolean
        Get
            show_zero_time = mvarshow_zero_time
        End Get
        Set(ByVal Value As Boolean)
            mvarshow_zero_time = Value
        End Set
    End Property

    ''' <summary>
    ''' The stored Short comes back unchanged. Class_Init resets it to 2.
    ''' </summary>
    Public Property AsyncMode() As Short
        Get
            AsyncMode = mvarAsyncMode
        End Get
        Set(ByVal value As Short)
            mvarAsyncMode = value
        End Set
    End Property

    Public Property TimeStampFix() As Boolean
        Get
            TimeStampFix = mvarTimeStampFix
        End Get
        Set(ByVal value As Boolean)
            mvarTimeStampFix = value
        End Set
    End Property

    Public Property ColtypeFix() As Boolean
        Get
            ColtypeFix = mvarColtypeFix
        End Get
        Set(ByVal value As Boolean)
            mvarColtypeFix = value
        End Set
    End Property

    Public Property SupportUnSignedColumns() As Boolean
        Get
            SupportUnSignedColumns = mvarSupportUnSignedColumns
        End Get
        Set(ByVal value As Boolean)
            mvarSupportUnSignedColumns = value
        End Set
    End Property

    ''' <summary>
    ''' This flag starts False. Only the property reads or changes it.
    ''' </summary>
    Public Property BindTimestampToChar() As Boolean
        Get
            BindTimestampToChar = mvarBindTimestampToChar
        End Get
        Set(ByVal value As Boolean)
            mvarBindTimestampToChar = value
        End Set
    End Property

    ''' <summary>
    ''' Public, having no modifier, so calling it later resets every option to these defaults.
    ''' </summary>
    Sub Class_Init()
        ' set defaults
        mvardo_unicode = False
        mvardeferred_prepare = False
        mvarunicode_cols = False
        mvarUse_GetData = False
        mvarshowblob = False
        mvarshow_blobs = False
        mvarshow_clobs = False
        mvarshow_longvarchar = False
        mvarBindAsChar = False
        mvarcont_on_fetch_err = False
        mvaralways_use_period_delim = False
        mvarreplace_hex00 = False
        ' This is the only Integer default that is not zero. Without Class_Init, maxcol would
        ' start at 0.
        mvarmaxcol = 1000
        ' CType turns the Integer literal 1 into the field's Short type.
        mvaroptbin = CType(1, Short)
        mvaruse_comma_dec_delimiter = False
        mvarshow_varchar_len = False
        ' .NET custom format strings: MM is the month while mm would be minutes; HH in the time
        ' format is the 24-hour clock.
        mvardate_format = "yyyy-MM-dd"
        mvartime_format = "HH:mm:ss"
        ' The field starts as an empty string rather than Nothing, so the getter returns "" until
        ' a directory is set.
        mvarlobfiledir = ""
        mvarshow_zero_time = False
        ' CType turns the Integer literal 2 into the Short type of mvarAsyncMode.
        mvarAsyncMode = CType(2, Short)
        mvarTimeStampFix = False
        mvarColtypeFix = False
        ' The only flag that starts True.
        mvarSupportUnSignedColumns = True
        mvarBindTimestampToChar = False
    End Sub
    ''' <summary>
    ''' The class inherits from MarshalByRefObject, so a caller in another AppDomain holds a proxy,
    ''' and each property access reaches this single instance rather than a copy.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Class_Init runs right after the base constructor, so a new instance holds its defaults
        ' before any property is read. Without this call, every Boolean would start False, every
        ' number 0 and every String Nothing. That would leave maxcol at 0, SupportUnSignedColumns
        ' False, and both format strings Nothing.
        Class_Init()

    End Sub
End Class
