/*
 * Declares the managed interop surface for a COM control that builds and edits spreadsheet
 * workbooks. The enums hold the integer codes its methods take. XlsClass is a COM-imported class
 * whose extern members forward each call to the native control by dispatch identifier. The
 * delegate and source interface carry the control's Error event back to managed code. Calls flow
 * from managed code into XlsClass, with strings marshaled as BSTRs and optional arguments as
 * VARIANTs. Errors flow the other way, as an int that handlers receive by reference and can
 * change.
 */
namespace CREATOROCXLib
{
    /// <summary>
    /// Values equal the numbers the members name, from 95 up to 2003, not a 0-based index, so
    /// casting an ordinal such as 1 gives an unnamed value.
    /// </summary>
    public enum XLVER
    {
        ver95 = 95,
        ver97 = 97,
        ver2000 = 2000,
        ver2002 = 2002,
        ver2003 = 2003
    }

    /// <summary>
    /// xcDefault is 0 and the named colors run from 8 to 15, with no members at 1 to 7, so a cast
    /// from 1 to 7 gives a value with no name.
    /// </summary>
    public enum XLCOLOR
    {
        xcDefault = 0,
        xcBlack = 8,
        xcWhite = 9,
        xcRed = 10,
        xcGreen = 11,
        xcBlue = 12,
        xcYellow = 13,
        xcPink = 14,
        xcCyan = 15
    }

    /// <summary>
    /// Each non-zero member is a distinct bit (1, 2, 4, 8, 0x10), so styles combine with OR: xsBold
    /// | xsItalic is 3 and xsBold | xsUp is 9. The enum has no Flags attribute, so ToString of a
    /// combination prints the number, for example "3", not the names.
    /// </summary>
    public enum XLFONTSTYLE
    {
        /// <summary>
        /// xsDefault and xsNormal share 0, so ToString of 0 yields only one of the two names and
        /// code cannot tell which spelling was used.
        /// </summary>
        xsDefault = 0,
        xsNormal = 0,
        xsBold = 1,
        xsItalic = 2,
        xsStrike = 4,
        xsUp = 8,
        xsDown = 0x10
    }

    /// <summary>
    /// fuDefault and fuNone are both 0; fuNormal | fuDouble gives 3, which has no name.
    /// </summary>
    public enum XLFONTULINE
    {
        fuDefault = 0,
        fuNone = 0,
        fuNormal = 1,
        fuDouble = 2
    }

    /// <summary>
    /// Each style sits in the top byte with the low 24 bits zero. The value is the style number
    /// shifted left by 24, so lsThick = 2 &lt;&lt; 24 = 0x2000000 and lsMidChains = 13 &lt;&lt; 24.
    /// lsDefault and lsNone are both 0.
    /// A style can be ORed with a value held in the lower bits without overlap.
    /// </summary>
    public enum XLLINESTYLE
    {
        lsDefault = 0,
        lsNone = 0,
        lsNormal = 0x1000000,
        lsThick = 0x2000000,
        lsBroken = 0x3000000,
        lsDot = 0x4000000,
        lsThick2 = 0x5000000,
        lsDouble = 0x6000000,
        lsSlender = 0x7000000,
        lsMidBroken = 0x8000000,
        lsSlnChain1 = 0x9000000,
        lsMidChain1 = 0xA000000,
        lsSlnChain2 = 0xB000000,
        lsMidChain2 = 0xC000000,
        /// <summary>
        /// lsMidChains is the highest style, 13 &lt;&lt; 24, so the top byte stays below 0x80 and
        /// no style sets the sign bit of a 32-bit int.
        /// </summary>
        lsMidChains = 0xD000000
    }

    /// <summary>
    /// Uses the same top-byte layout as XLLINESTYLE: pnN is N &lt;&lt; 24, so pn01 = 0x1000000 and
    /// pn18 = 18 &lt;&lt; 24 = 0x12000000, with the low 24 bits zero. Unlike XLLINESTYLE there is
    /// no member at 0, so a default-initialized XLPATTERN holds an unnamed value.
    /// </summary>
    public enum XLPATTERN
    {
        pn01 = 0x1000000,
        pn02 = 0x2000000,
        pn03 = 0x3000000,
        pn04 = 0x4000000,
        pn05 = 0x5000000,
        pn06 = 0x6000000,
        pn07 = 0x7000000,
        pn08 = 0x8000000,
        pn09 = 0x9000000,
        pn10 = 0xA000000,
        pn11 = 0xB000000,
        pn12 = 0xC000000,
        pn13 = 0xD000000,
        pn14 = 0xE000000,
        pn15 = 0xF000000,
        pn16 = 0x10000000,
        pn17 = 0x11000000,
        pn18 = 0x12000000
    }

    /// <summary>
    /// Plain values 0 to 5, all in the low bits, so they never share bits with the top-byte values
    /// of XLLINESTYLE or XLPATTERN. btBox is 0, so a default-initialized field already holds btBox.
    /// </summary>
    public enum XLBOXTYPE
    {
        btBox = 0,
        btLtc = 1,
        btOver = 2,
        btUnder = 3,
        btLeft = 4,
        btRight = 5
    }

    /// <summary>
    /// Runs from 0x14 (20) to 0x1B (27) with no member at 0. The horizontal (20 to 27), vertical (0
    /// to 4) and turn (100 to 103) position enums use disjoint ranges, so any of their values also
    /// shows which of the three enums it came from.
    /// </summary>
    public enum XLPOSHORZ
    {
        phNormal = 0x14,
        phLeft = 0x15,
        phCenter = 0x16,
        phRight = 0x17,
        phLoop = 0x18,
        phBothEven = 0x19,
        phSelCenter = 0x1A,
        phEven = 0x1B
    }

    /// <summary>
    /// pvUp is 0, so a default-initialized XLPOSVERT field already holds pvUp.
    /// </summary>
    public enum XLPOSVERT
    {
        pvUp = 0,
        pvCenter = 1,
        pvDown = 2,
        pvBothEven = 3,
        pvEven = 4
    }

    /// <summary>
    /// No member is 0, so a default-initialized XLPOSTURN field holds an unnamed value rather than
    /// ptHorz.
    /// </summary>
    public enum XLPOSTURN
    {
        ptHorz = 100,
        ptVert = 101,
        ptRvTurn90 = 102,
        ptTurn90 = 103
    }

    /// <summary>
    /// Values are not contiguous: 2, 4, 6 and 10 have no members, so a loop from psLetter to psB5
    /// would pass through unnamed values. Enumerate with Enum.GetValues instead.
    /// </summary>
    public enum XLPAPERSIZE
    {
        psLetter = 1,
        psRejoer = 3,
        psRegal = 5,
        psExecutive = 7,
        psA3 = 8,
        psA4 = 9,
        psA5 = 11,
        psB4 = 12,
        psB5 = 13
    }

    /// <summary>
    /// orLandscape is 0 and orPortrait 2, with no member at 1, so a 0/1 toggle cast to this enum
    /// never gives orPortrait.
    /// </summary>
    public enum XLORIENT
    {
        orLandscape = 0,
        orPortrait = 2
    }

    /// <summary>
    /// Implicit values: xlMaxPoint is 0 and xlEndPoint is 1.
    /// </summary>
    public enum XLPOINT
    {
        xlMaxPoint,
        xlEndPoint
    }

    /// <summary>
    /// Values are grouped in ranges: file and book errors from 1 to 8, edit errors from 20, data
    /// errors from 31, memory errors at 40 and 41, then 50 and 100.
    /// Values are written in both decimal and hex. errLength to errBreakCount are 31 to 38, with 35
    /// for errNoData, and errMemory1 and errMemory2 are 40 and 41. The gaps at 9 to 19, 25 to 30,
    /// 39 and 42 to 49 have no names, so an Error event can carry a code that ToString shows only
    /// as a number.
    /// </summary>
    public enum XLERROR
    {
        /// <summary>
        /// The lowest code is 1 and no member is 0, so an err of 0 seen in an Error handler has no
        /// name here.
        /// </summary>
        errDontOpen = 1,
        errFileHandle = 2,
        errNotOpen = 3,
        errSheetNo = 4,
        errWrite = 5,
        errAction = 6,
        errDataCat = 7,
        errErrorValue = 8,
        errClear = 20,
        errCopy = 21,
        errPaste = 22,
        errInsert = 23,
        errDelete = 24,
        errLength = 0x1F,
        errLocate = 0x20,
        errAttr = 0x21,
        errParam = 0x22,
        errNoData = 35,
        errEndOfData = 0x24,
        errVerPoint = 0x25,
        errBreakCount = 0x26,
        errMemory1 = 40,
        errMemory2 = 0x29,
        errOther = 50,
        errFunction = 100
    }

    /// <summary>
    /// ComImport with this GUID makes new XlsClass() create the native object through COM by that
    /// class identifier instead of running managed code. The control must be registered on the
    /// machine, or construction throws a COMException.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("D9041483-0F3D-11D1-835E-00000E4967E3")]
    [System.Runtime.InteropServices.ComSourceInterfaces("CREATOROCXLib._ExcelCrtEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class XlsClass : IExcelCrtOcx, Xls, _ExcelCrtEvents_Event
    {
        /// <summary>
        /// DispId -552 is the standard dispatch identifier for showing a control's about box.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        public virtual extern void About();

        /// <summary>
        /// FHidden and FNonBrowsable keep this member out of type library browsers. Its thirteen
        /// parameters are one of each enum above except XLPOINT, in declaration order, and each
        /// carries ComAliasName so the enum's type library name is kept.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden | System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
        [System.Runtime.InteropServices.DispId(1610743809)]
        public virtual extern void Dumy(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLVER")] XLVER prm1,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLCOLOR")] XLCOLOR prm2,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLFONTSTYLE")] XLFONTSTYLE prm3,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLFONTULINE")] XLFONTULINE prm4,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLLINESTYLE")] XLLINESTYLE prm5,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPATTERN")] XLPATTERN prm6,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLBOXTYPE")] XLBOXTYPE prm7,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPOSHORZ")] XLPOSHORZ prm8,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPOSVERT")] XLPOSVERT prm9,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPOSTURN")] XLPOSTURN prm10,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPAPERSIZE")] XLPAPERSIZE prm11,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLORIENT")] XLORIENT prm12,
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLERROR")] XLERROR prm13);

        /// <summary>
        /// Both strings go to the control as BSTRs. FuncV has the same shape but takes Ans as a
        /// VARIANT, so it accepts values that are not strings.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(100)]
        public virtual extern void Func2(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pStr,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Ans);

        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT. The same holds for
        /// every optional object parameter in this class, so callers can pass enum members or plain
        /// ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(101)]
        public virtual extern void Box(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ls,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Bt);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(102)]
        public virtual extern void Move();

        /// <summary>
        /// pID is an optional by-reference VARIANT, so any value the control stores in it is copied
        /// back into the caller's variable after the call. ReadBook and OpenBook take pID the same
        /// way.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(206)]
        public virtual extern void CreateBook(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pFlnm,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ver,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object SheetMax,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pID);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(207)]
        public virtual extern void ReadBook(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pFlnm,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pID);

        /// <summary>
        /// Differs from ReadBook only by the extra optional pOverlay VARIANT placed before pID.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(200)]
        public virtual extern void OpenBook(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pFlnm,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object pOverlay,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pID);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(201)]
        public virtual extern void CloseBook(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Flg);

        /// <summary>
        /// Takes a plain int rather than a VARIANT, so the book argument cannot be omitted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(202)]
        public virtual extern void SelectBook([System.Runtime.InteropServices.In] int book);

        /// <summary>
        /// All five arguments are optional VARIANTs in positional order. To set only a later one
        /// from C#, use a named argument such as Orientation: XLORIENT.orPortrait rather than
        /// padding the earlier slots.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(203)]
        public virtual extern void PageMode(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object PageSize,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Scale,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Orientation,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object HdrMergin,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object FtrMergin);

        /// <summary>
        /// Four optional VARIANTs in Left, Right, Top, Bottom order. Named arguments let one margin
        /// be passed alone.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(208)]
        public virtual extern void SetMargin(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Left,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Right,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Top,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Bottom);

        /// <summary>
        /// SheetCnt is a required int, and no sheet position is passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(204)]
        public virtual extern void AddSheet([System.Runtime.InteropServices.In] int SheetCnt);

        /// <summary>
        /// Both arguments are required ints, unlike the row and column deletes below, which default
        /// their count to 1.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(205)]
        public virtual extern void DelSheet([System.Runtime.InteropServices.In] int SheetNo, [System.Runtime.InteropServices.In] int SheetCnt);

        /// <summary>
        /// SpecialName with the get_ prefix marks this as the getter of an indexed property. It
        /// returns an Xls interface pointer, so the result can be used early-bound; xOff and yOff
        /// are optional VARIANTs.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispId(1112)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern Xls get_Cell2(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pCell,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object xOff,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object yOff);

        /// <summary>
        /// Same parameters as get_Pos2, but the result is marshaled as IDispatch and typed object,
        /// so callers need a cast or late binding, while get_Pos2 returns Xls directly. Only Sx is
        /// required.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispId(1111)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual extern object get_Pos(
            [System.Runtime.InteropServices.In] int Sx,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Sy,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ex,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ey);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispId(1113)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern Xls get_Pos2(
            [System.Runtime.InteropServices.In] int Sx,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Sy,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ex,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ey);

        /// <summary>
        /// The three parts are separate optional BSTRs. Footer has the same shape under DispId 211.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(210)]
        public virtual extern void Header(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Left,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Center,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Right);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(211)]
        public virtual extern void Footer(
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Left,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Center,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Right);

        /// <summary>
        /// Pairs with get_SheetNo2: this maps a sheet number to its name as a BSTR, and
        /// get_SheetNo2 maps a name back to an int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispId(1262)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string get_SheetName2([System.Runtime.InteropServices.In] int lSheetNo);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispId(1263)]
        public virtual extern int get_SheetNo2(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strSheetName);

        /// <summary>
        /// lSource and lInsertPos are required ints, and strSheetName is an optional BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(212)]
        public virtual extern void CopySheet(
            [System.Runtime.InteropServices.In] int lSource,
            [System.Runtime.InteropServices.In] int lInsertPos,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strSheetName);

        /// <summary>
        /// Results come back through the out parameters Ex and Ey rather than a return value, so
        /// callers must supply two out variables. pt defaults to xlEndPoint here, while MaxArea
        /// defaults to xlMaxPoint, so the two calls differ when pt is omitted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(213)]
        public virtual extern void MaxData(out int Ex, out int Ey, [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPOINT")] XLPOINT pt = XLPOINT.xlEndPoint);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(214)]
        public virtual extern void MaxArea(out int Ex, out int Ey, [System.Runtime.InteropServices.ComAliasName("CREATOROCXLib.XLPOINT")] XLPOINT pt = XLPOINT.xlMaxPoint);

        /// <summary>
        /// lCount defaults to 1. A C# default is compiled into each call site, so changing it here
        /// affects callers only once they are recompiled; the same holds for every default in this
        /// class.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(215)]
        public virtual extern void RowDelete([System.Runtime.InteropServices.In] int Sy, int lCount = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(216)]
        public virtual extern void RowClear([System.Runtime.InteropServices.In] int Sy, int lCount = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(217)]
        public virtual extern void RowInsert([System.Runtime.InteropServices.In] int Sy, int lCount = 1);

        /// <summary>
        /// dy defaults to -1 here while RowPaste's dy defaults to 1. ColumnCopy also defaults to
        /// -1, but ColumnPaste has no default for dx, so dx must always be given.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(218)]
        public virtual extern void RowCopy([System.Runtime.InteropServices.In] int Sy, int dy = -1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(219)]
        public virtual extern void RowPaste(int dy = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(220)]
        public virtual extern void ColumnDelete([System.Runtime.InteropServices.In] int Sx, int lCount = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(221)]
        public virtual extern void ColumnClear([System.Runtime.InteropServices.In] int Sx, int lCount = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(222)]
        public virtual extern void ColumnInsert([System.Runtime.InteropServices.In] int Sx, int lCount = 1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(223)]
        public virtual extern void ColumnCopy([System.Runtime.InteropServices.In] int Sx, int dx = -1);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(224)]
        public virtual extern void ColumnPaste([System.Runtime.InteropServices.In] int dx);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(225)]
        public virtual extern void Clear();

        /// <summary>
        /// pCell has a compile-time default, so Copy() can be called without an argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(226)]
        public virtual extern void Copy([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pCell = "");

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(227)]
        public virtual extern void Paste();

        /// <summary>
        /// Hidden like Dumy. Double2, Long2, Str2 and Value2 share one shape: a value of one type
        /// (double, int, BSTR or VARIANT) followed by the int xfno, with DispIds 1005 to 1008 in
        /// that order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1005)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden | System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
        public virtual extern void Double2([System.Runtime.InteropServices.In] double newVal, [System.Runtime.InteropServices.In] int xfno);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden | System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
        [System.Runtime.InteropServices.DispId(1006)]
        public virtual extern void Long2([System.Runtime.InteropServices.In] int newVal, [System.Runtime.InteropServices.In] int xfno);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden | System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
        [System.Runtime.InteropServices.DispId(1007)]
        public virtual extern void Str2(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string newVal,
            [System.Runtime.InteropServices.In] int xfno);

        /// <summary>
        /// Value2 takes its value as a VARIANT, so it is the only one of the four that accepts any
        /// type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1008)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden | System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
        public virtual extern void Value2(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object newVal,
            [System.Runtime.InteropServices.In] int xfno);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(103)]
        public virtual extern void FuncV(
            [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pStr,
            [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Ans);

        /// <summary>
        /// The Error event of _ExcelCrtEvents_Event, served through _ExcelCrtEvents_EventProvider.
        /// </summary>
        public virtual extern event _ExcelCrtEvents_ErrorEventHandler Error;
    }

    /// <summary>
    /// err is passed by reference and marked In and Out, so a handler reads the code the control
    /// raised, and any value it assigns is sent back to the control. With several handlers
    /// attached, each sees the value left by the one before. ComVisible(false) keeps the delegate
    /// itself out of COM.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _ExcelCrtEvents_ErrorEventHandler([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int err);

    /// <summary>
    /// Declared as a pure dispinterface, so the control raises events through IDispatch::Invoke by
    /// DispId rather than through a vtable. The GUID identifies which source interface the control
    /// calls.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("D9041484-0F3D-11D1-835E-00000E4967E3")]
    public interface _ExcelCrtEvents
    {
        /// <summary>
        /// PreserveSig keeps the signature as written, so the void method is not rewritten to
        /// return an HRESULT. 1500 is the DispId the control invokes for Error.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1500)]
        void Error([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int err);
    }
}
