/*
 * Declares, for COM interop, the application's fill-pattern and planar-element interfaces, the
 * option lists and error codes passed through them, and the point and plane structures they
 * exchange by value. No member here has a body. The runtime routes each interface member, marked
 * InternalCall and matched by DispId, to the COM object behind the wrapper, so instances come from
 * the COM object model rather than being constructed here. Enums cross the boundary as their
 * integer values, and the structs keep declaration order so their memory matches what the COM side
 * reads and writes. Failures come back as HRESULTs, which .NET raises as exceptions whose code can
 * be compared with MsdError.
 */
namespace MicroStationDGN {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Wraps a fill-pattern object on the COM side. Because the interface is ComImport, the runtime
    /// calls its members through slots taken in declaration order. Adding, removing or reordering
    /// members moves every later call onto the wrong slot, so the order must stay as the type
    /// library gives it. The TypeLibType value is metadata carried over from the type library and
    /// does not change how calls dispatch.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("646BB231-7577-11D5-827D-0050DA59EDB6")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4160)))]
    public interface Pattern {
        
        /// <summary>
        /// The property and both accessors carry the same DispId, so a call by name and a call by
        /// id reach one COM member. Reading and writing are two separate round trips to the COM
        /// object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743809)))]
        double Angle1 {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743809)))]
            get;
            // With [In] on the parameter, the new value travels only to the COM side; nothing is
            // copied back.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743809)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Declared as a plain int with no range, so any int the caller sets is passed through to
        /// the COM object unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743811)))]
        int Color {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743811)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743811)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same getter and setter shape as Angle1, carrying a double in each direction.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743813)))]
        double Spacing1 {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743813)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743813)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// An int like Color; the declaration puts no limit on the value sent.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743815)))]
        int LineWeight {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743815)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743815)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Object-valued property: the getter marshals the returned COM interface pointer into a
        /// LineStyle wrapper, and the setter passes the wrapper's interface pointer back. Unlike
        /// the properties above, the DispId sits only on the accessors, not on the property itself.
        /// </summary>
        MicroStationDGN.LineStyle LineStyle {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743817)))]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743817)))]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }
        
        /// <summary>
        /// Shares its DispId with the LineStyle accessors, so it addresses the same COM member. It
        /// is a separate method because a C# property can have only one setter, while this member
        /// is reachable by a second put form; like the setter, it hands over the interface pointer
        /// of pVal.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743817)))]
        void let_LineStyle([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] MicroStationDGN.LineStyle pVal);
        
        /// <summary>
        /// Typed as MsdValueSource, so the getter returns one of that enum's integer values and the
        /// setter sends one. The TypeLibFunc value on the accessors is type-library metadata only;
        /// calls work the same with or without it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743819)))]
        MicroStationDGN.MsdValueSource ColorSource {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743819)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743819)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same shape as ColorSource, read and written through its own DispId.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743821)))]
        MicroStationDGN.MsdValueSource LineWeightSource {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743821)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743821)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Same shape as ColorSource and LineWeightSource, each source property kept apart by its
        /// own DispId.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743823)))]
        MicroStationDGN.MsdValueSource LineStyleSource {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743823)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743823)))]
            [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Passes pVal by reference with [In] and [Out], so the COM side receives its address
        /// together with Size, and whatever the callee writes there is seen in the caller's
        /// variable after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743808)))]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        void _GetPatternData([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int pVal, [System.Runtime.InteropServices.In()] int Size);
    }

    /// <summary>
    /// Values start at zero, so default(MsdTangentElementOutputType), the value of an unset field,
    /// is msdTangentCircles.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("DA54C1D0-7951-4C14-AFD5-4C788B05DAB6")]
    public enum MsdTangentElementOutputType
    {
        msdTangentCircles = 0,
        msdTangentArcs = 1,
        msdTangentTriangles = 2,
    }

    /// <summary>
    /// Each view has its own bit, so views combine with a bitwise OR: msdView1 | msdView3 is 1 | 4
    /// = 5. The enum has no [Flags] attribute, so ToString on a combination such as 5 prints the
    /// number rather than member names.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("5F12EB1C-8478-459F-B6BF-D400AEDB9F1F")]
    public enum MsdViews
    {
        msdViewNone = 0,
        msdView1 = 1,
        msdView2 = 2,
        msdView3 = 4,
        msdView4 = 8,
        msdView5 = 16,
        msdView6 = 32,
        msdView7 = 64,
        msdView8 = 128,
        /// <summary>
        /// 255 is 1 + 2 + 4 + ... + 128, every one of the eight view bits, which matches
        /// msdLimitsMaxViews.
        /// </summary>
        msdViewAll = 255,
    }

    /// <summary>
    /// The values are 0, 1 and 3; 2 has no name, though a cast such as (MsdV7Action)2 still
    /// compiles and is sent as is.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("F44A02AE-8390-4A90-BD19-BF6440996454")]
    public enum MsdV7Action
    {
        msdV7ActionAskUser = 0,
        msdV7ActionUpgradeToV8 = 1,
        msdV7ActionWorkmode = 3,
    }

    /// <summary>
    /// msdRasterWorldFileNone is 0, so it is also the default value of a field of this type.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("B275DE72-2F45-491B-A5A0-E6A8DED0A683")]
    public enum MsdRasterWorldFile
    {
        msdRasterWorldFileNone = 0,
        msdRasterWorldFileHgr = 1,
        msdRasterWorldFileWorldFile = 2,
    }

    /// <summary>
    /// Values start at 1, so default(MsdTagType) is 0, which names no member, and Enum.IsDefined
    /// returns false for it.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("4F78A772-97D2-11D5-A97F-00508B4D8FED")]
    public enum MsdTagType
    {
        msdTagTypeCharacter = 1,
        msdTagTypeShortInteger = 2,
        msdTagTypeLongInteger = 3,
        msdTagTypeDouble = 4,
        msdTagTypeBinary = 5,
    }

    /// <summary>
    /// Every value is negative, so read as a COM HRESULT each one has the failure bit set. When a
    /// call fails with one of these, the runtime raises a COMException, and comparing its ErrorCode
    /// with (int)MsdError.msdErrorReadOnly, for example, tells which failure it was.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("1468CAA4-8D05-11D5-A975-00508B4D8FED")]
    public enum MsdError
    {
        /// <summary>
        /// From here down to msdErrorNotDirectAttachment the values rise by exactly one per member;
        /// after that the list jumps in gaps.
        /// </summary>
        msdErrorAlreadyInUse = -2147220804,
        msdErrorBadType = -2147220803,
        msdErrorNeedInteger = -2147220802,
        msdErrorStructureNeeded = -2147220801,
        msdErrorBadNumber = -2147220800,
        msdErrorBadHexNumber = -2147220799,
        msdErrorNeedExponent = -2147220798,
        msdErrorBadOctal = -2147220797,
        msdErrorBadFloat = -2147220796,
        msdErrorBadString = -2147220795,
        msdErrorBadCharacterConstant = -2147220794,
        msdErrorIllegalCharacter = -2147220793,
        msdErrorUnsupported = -2147220792,
        msdErrorNoSymbol = -2147220791,
        msdErrorSyntaxError = -2147220790,
        msdErrorInvalidSymbol = -2147220789,
        msdErrorTypesIncompatible = -2147220788,
        msdErrorCannotDereference = -2147220787,
        msdErrorNotStructure = -2147220786,
        msdErrorNotMember = -2147220785,
        msdErrorAddressNotKnown = -2147220784,
        msdErrorTooComplex = -2147220783,
        msdErrorInvalidForStructure = -2147220782,
        msdErrorInvalidForFloat = -2147220781,
        msdErrorDivideByZero = -2147220780,
        msdErrorAddressNotValid = -2147220779,
        msdErrorInvalidForType = -2147220778,
        msdErrorIntegralNeeded = -2147220777,
        msdErrorNotValidExpression = -2147220776,
        msdErrorNotFunction = -2147220775,
        msdErrorTooManyArguments = -2147220774,
        msdErrorTooFewArguments = -2147220773,
        msdErrorBadResourceType = -2147220772,
        msdErrorInvalidForFunction = -2147220771,
        msdErrorInvalidACSType = -2147220770,
        msdErrorInvalidButton = -2147220769,
        msdErrorNotDesignFIle = -2147220768,
        msdError3dReference2dMaster = -2147220767,
        msdErrorDuplicateLogical = -2147220766,
        msdErrorNotSingleView = -2147220765,
        msdErrorInvalidReferenceOrigin = -2147220764,
        msdErrorInvalidMaterOrigin = -2147220763,
        msdErrorInvalidReference = -2147220762,
        msdErrorInvalidClip = -2147220761,
        msdErrorInvalidPatternSpace = -2147220760,
        msdErrorNonClosedPatternElement = -2147220759,
        msdErrorNonSolidPatternElement = -2147220758,
        msdErrorNonClosedElement = -2147220757,
        msdErrorElementFilled = -2147220756,
        msdErrorElementNotFilled = -2147220755,
        msdErrorElementTooLarge = -2147220754,
        msdErrorElementNotPlanar = -2147220753,
        msdErrorNullSolution = -2147220752,
        msdErrorUnboundedSolution = -2147220751,
        msdErrorNonCoplanarShapes = -2147220750,
        msdErrorOldMaterialTable = -2147220749,
        msdErrorNoselectionSet = -2147220748,
        msdErrorNoReferenceSlots = -2147220747,
        msdErrorNoAcsDefined = -2147220746,
        msdErrorAcsReplaced = -2147220745,
        msdErrorAcsNotFound = -2147220744,
        msdErrorViewNotFound = -2147220743,
        msdErrorNoGraphicGroup = -2147220742,
        msdErrorViewGroupNotFound = -2147220741,
        msdErrorNoLevelMask = -2147220740,
        msdErrorNotDirectAttachment = -2147220739,
        msdErrorCommandReceived = -2147220704,
        msdErrorTagUndefinedType = -2147220104,
        msdErrorTagSetNameLong = -2147220103,
        msdErrorTagSetNotFound = -2147220102,
        msdErrorTagNotInSet = -2147220101,
        msdErrorTagSetPreviouslyDefined = -2147220100,
        msdErrorTagSetTooBig = -2147220099,
        msdErrorTagBadReportFile = -2147220098,
        msdErrorTagBadReportKeyword = -2147220097,
        msdErrorTagBadAssociation = -2147220096,
        msdErrorTagNoTarget = -2147220095,
        msdErrorTagPreviouslyDefined = -2147220094,
        msdErrorTagNotFound = -2147220093,
        msdErrorTagNameTooLong = -2147220092,
        msdErrorSymbolNotResolved = -2147219704,
        /// <summary>
        /// msdErrorModelerNotLoaded and msdErrorParasolidError share one value, so they compare
        /// equal, and turning that value back into a name can give either of the two.
        /// </summary>
        msdErrorModelerNotLoaded = -2147219703,
        msdErrorParasolidError = -2147219703,
        msdErrorCircularDependency = -2147219604,
        msdErrorException = -2147219504,
        msdErrorInsufficientInformation = -2147218401,
        msdErrorRequires3dFile = -2147218400,
        msdErrorBadElement = -2147218399,
        msdErrorBadModelReference = -2147218397,
        msdErrorReadOnly = -2147218396,
        msdErrorDiskFull = -2147218395,
        msdErrorWriteInhibited = -2147218394,
        msdErrorWriteFailed = -2147218393,
        msdErrorModifyComplex = -2147218392,
        msdErrorCannotOpenFile = -2147218391,
        msdErrorEndOfFile = -2147218390,
        msdErrorBadScanList = -2147218389,
        msdErrorInsufficientMemory = -2147218388,
        msdErrorComplexHeaderRequired = -2147218387,
        msdErrorUserCanceledAction = -2147218382,
        msdErrorNoMatch = -2147218381,
        msdErrorResourceNotFound = -2147218376,
        msdErrorNoCellLibrary = -2147218375,
        msdErrorViewNotDisplayed = -2147218374,
        msdErrorCellNotFound = -2147218373,
        msdErrorCellExists = -2147218372,
        msdErrorInvalidCell = -2147218371,
        msdErrorBadIndex = -2147218370,
        msdErrorCellTooLarge = -2147218369,
        msdErrorInvalidLibrary = -2147218368,
        msdErrorCellLibraryIs2d = -2147218365,
        msdErrorSystemError = -2147218363,
        msdErrorTimeout = -2147218362,
        msdErrorElementFrozen = -2147218359,
        msdErrorDuplicateTaskId = -2147218353,
        msdErrorBadRasterFormat = -2147218350,
        msdErrorNotSupported = -2147218348,
        msdErrorTooManySurfaceElements = -2147218346,
        msdErrorLinkageNotFound = -2147218344,
        msdErrorNameNotUnique = -2147218343,
        msdErrorModelNotEmpty = -2147218342,
        msdErrorFileNotFound = -2147218338,
        msdErrorNoFence = -2147218337,
        msdErrorNoClipVolume = -2147218336,
        msdErrorNameTooLong = -2147218335,
        msdErrorBadModelId = -2147218334,
        msdErrorModelNameExists = -2147218333,
        msdErrorModelIdExists = -2147218332,
        msdErrorNoModelInformation = -2147218331,
        msdErrorNoParentModel = -2147218330,
        msdErrorCannotCreateFile = -2147218329,
        msdErrorCannotSaveFile = -2147218328,
        msdErrorV7CellLibrary = -2147218327,
        msdErrorFileExists = -2147218326,
        msdErrorElementNotFound = -2147218323,
        msdErrorIdNotFound = -2147218322,
        msdErrorIdExists = -2147218321,
        msdErrorCacheNotEnabled = -2147218320,
        msdErrorWrongElementID = -2147218319,
        msdErrorCacheInUse = -2147218318,
        msdErrorCacheNotFound = -2147218317,
        msdErrorBadName = -2147218316,
        msdErrorNotOpen = -2147218315,
        msdErrorSharingViolation = -2147218314,
        msdErrorAccessViolation = -2147218313,
        msdErrorAlreadyOpen = -2147218312,
        msdErrorBadWordsToFollow = -2147218311,
        msdErrorAlreadyExists = -2147218310,
        msdErrorBadFormat = -2147218309,
        msdErrorBadVersion = -2147218308,
        msdErrorTooManyOpenFiles = -2147218307,
        msdErrorOperationCanceled = -2147218306,
        msdErrorUnknownError = -2147218305,
        msdErrorBadFile = -2147218304,
        msdErrorCannotOpenSeed = -2147218303,
        msdErrorInvalidOperationForNested = -2147218302,
        msdErrorInvalidOperationForNonNested = -2147218301,
        msdErrorNotLoaded = -2147218300,
        msdErrorNoModel = -2147218299,
        msdErrorHasChanges = -2147218298,
        msdErrorLoadingInterface = -2147218297,
        msdErrorCompressionError = -2147218296,
        msdErrorUnknownFormat = -2147218295,
        msdErrorNoSuchModel = -2147218294,
        msdErrorNotLocked = -2147218293,
        msdErrorCannotImportSeed = -2147218292,
        msdErrorCacheLoadError = -2147218291,
        msdErrorRenameError = -2147218290,
        msdErrorCopyError = -2147218289,
        msdErrorCacheNotFilled = -2147218288,
        /// <summary>
        /// Named without the msdError prefix its neighbours use, so it must be looked up by this
        /// exact name.
        /// </summary>
        msdAccuDrawNotEnabled = -2147218287,
        msdErrorNoPoles = -2147218004,
        msdErrorNoKnots = -2147218003,
        msdErrorNoLineWeights = -2147218002,
        msdErrorNoBounds = -2147218001,
        msdErrorNoNumberBounds = -2147218000,
        msdErrorNoBSplineHeader = -2147217999,
        msdErrorTooFewPoles = -2147217998,
        msdErrorTooManyPoles = -2147217997,
        msdErrorBadBSplineElement = -2147217996,
        msdErrorBadParameter = -2147217995,
        msdErrorBadOrder = -2147217994,
        msdErrorBadPeriodicity = -2147217993,
        msdErrorBadPoles = -2147217992,
        msdErrorBadKnots = -2147217991,
        msdErrorBadLineWeights = -2147217990,
        msdErrorBadSpiralDefinition = -2147217989,
        msdErrorTooManyKnots = -2147217988,
        msdErrorNoOffsetIntersection = -2147217987,
        msdErrorBadContinuity = -2147217986,
        msdErrorRecurseLimit = -2147217985,
    }

    /// <summary>
    /// Zero is msdTangentFromCurve, so an unset field of this type holds that member.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("DA67BBB3-2EB9-4917-91E1-559A023605BA")]
    public enum MsdTangentInterpolationType
    {
        msdTangentFromCurve = 0,
        msdTangentFromCircleFit = 1,
        msdTangentFromCubicFit = 2,
    }

    /// <summary>
    /// msdModelTypeDefault is -1, not 0. default(MsdModelType) is therefore msdModelTypeNormal, and
    /// an unset field does not mean msdModelTypeDefault.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("EFD02BF6-9245-11D5-A979-00508B4D8FED")]
    public enum MsdModelType
    {
        msdModelTypeDefault = -1,
        msdModelTypeNormal = 0,
        msdModelTypeSheet = 1,
        msdModelTypeExtraction = 2,
    }

    /// <summary>
    /// Bit masks like MsdViews, except that msdViewMaskAllViews is -1, which sets all 32 bits. It
    /// differs from MsdViews.msdViewAll (255): masking it with 0xFF gives 255, but the two values
    /// are not equal, so casting one enum to the other does not carry the all-views member across.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(16)))]
    public enum MsdViewMask
    {
        msdViewMask1 = 1,
        msdViewMask2 = 2,
        msdViewMask3 = 4,
        msdViewMask4 = 8,
        msdViewMask5 = 16,
        msdViewMask6 = 32,
        msdViewMask7 = 64,
        msdViewMask8 = 128,
        /// <summary>
        /// Because every bit is set, a test such as (mask &amp; msdViewMask5) != 0 is true for this
        /// value.
        /// </summary>
        msdViewMaskAllViews = -1,
    }

    /// <summary>
    /// Carries no Guid attribute, unlike most enums here; values run 0 through 4 with no gaps.
    /// </summary>
    public enum MsdMemberTraverseType
    {
        msdMemberTraverseSimple = 0,
        msdMemberTraverseManipulate = 1,
        msdMemberTraverseCopy = 2,
        msdMemberTraverseEnumerate = 3,
        msdMemberTraverseDirectMembers = 4,
    }

    /// <summary>
    /// Values start at 1, so default(MsdReferenceSystem) is 0, which names no member.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("8C9FB472-41B3-4AAC-8D73-A371B10CDAFE")]
    public enum MsdReferenceSystem
    {
        msdReferenceSystemRaster = 1,
        msdReferenceSystemDgn = 2,
    }

    /// <summary>
    /// Zero is msdGeoReferenceSisterFileTypeNone, so an unset field holds that member.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("F8C9426F-F293-4081-BCFF-3E27B9C9E745")]
    public enum MsdGeoReferenceSisterFileType
    {
        msdGeoReferenceSisterFileTypeNone = 0,
        msdGeoReferenceSisterFileTypeHgr = 1,
        msdGeoReferenceSisterFileTypeTwf = 2,
    }

    /// <summary>
    /// Values run 0 through 3, and zero is msdRasterDisplayOrderCommandToFront, so an unset field
    /// holds that command.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("5565ED02-BD7D-4277-88AB-50B80DEAF43B")]
    public enum MsdRasterDisplayOrderCommand
    {
        msdRasterDisplayOrderCommandToFront = 0,
        msdRasterDisplayOrderCommandToBack = 1,
        msdRasterDisplayOrderCommandForward = 2,
        msdRasterDisplayOrderCommandBackward = 3,
    }

    /// <summary>
    /// Numbered 1 to 3, so the default 0 is not a named plane.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("55F3C515-1B98-45A0-92FB-03C213B95ED5")]
    public enum MsdRasterDisplayPriorityPlane
    {
        msdRasterDisplayPriorityPlaneBack = 1,
        msdRasterDisplayPriorityPlaneVector = 2,
        msdRasterDisplayPriorityPlaneFront = 3,
    }

    /// <summary>
    /// Members use an mdl prefix rather than msd and run 1 through 17 with no gaps. Before and
    /// after kinds of one change are not adjacent (for example mdlModelChangeCreate is 1 and
    /// mdlModelChangeBeforeCreate is 15), so numeric order says nothing about which event comes
    /// first. The default 0 names no member.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("B3381320-464B-45FA-A818-04AE90C12B69")]
    public enum MsdModelChangeType
    {
        mdlModelChangeCreate = 1,
        mdlModelChangeDelete = 2,
        mdlModelChangeProperties = 3,
        mdlModelChangeSettings = 4,
        mdlModelChangeActive = 5,
        mdlModelChangeBeforeDelete = 6,
        mdlModelChangeUnCreate = 7,
        mdlModelChangeUnDelete = 8,
        mdlModelChangeBeforeUnCreate = 9,
        mdlModelChangeName = 10,
        mdlModelChangeBeforeActive = 11,
        mdlModelChangeBeforeName = 12,
        mdlModelChangeBeforeSettings = 13,
        mdlModelChangeBeforeProperties = 14,
        mdlModelChangeBeforeCreate = 15,
        mdlModelChangeBeforeUnDelete = 16,
        mdlModelChangePropagateAnnotationScale = 17,
    }

    /// <summary>
    /// Values run 0 through 4, and zero is msdStandardsCheckerReplaceChoiceSkip, so an unset field
    /// holds Skip.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("78EA7308-2A7E-41AC-859F-BDD8B170A1F1")]
    public enum MsdStandardsCheckerReplaceChoice
    {
        msdStandardsCheckerReplaceChoiceSkip = 0,
        msdStandardsCheckerReplaceChoiceFix = 1,
        msdStandardsCheckerReplaceChoiceMarkIgnored = 2,
        msdStandardsCheckerReplaceChoiceMarkNotIgnored = 3,
        msdStandardsCheckerReplaceChoiceAbort = 4,
    }

    /// <summary>
    /// Numbering has gaps (0, 1, 10 to 13 and 16 are unnamed), so code that loops over a numeric
    /// range meets values that are not members; use Enum.GetValues instead.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("6A87D478-4D41-42C0-AC2F-F1DF3BE193A8")]
    public enum MsdLevelChangeType
    {
        msdLevelChangeAfterCreate = 2,
        msdLevelChangeAfterDelete = 3,
        msdLevelChangeChangeName = 4,
        msdLevelChangeChangeCode = 5,
        msdLevelChangeChangeParent = 6,
        msdLevelChangeChangeDisplay = 7,
        msdLevelChangeChangeAttribute = 8,
        msdLevelChangeAfterChangeActive = 9,
        msdLevelChangeTableUndo = 14,
        msdLevelChangeTableRedo = 15,
        msdLevelChangeBeforeChangeActive = 17,
        msdLevelChangeBeforeDelete = 18,
    }

    /// <summary>
    /// Zero is msdNestOverridesAsRequired, so that is the value of an unset field.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("98DBEA48-2CA6-45F7-8B8F-5184C71B61E6")]
    public enum MsdNestOverrides
    {
        msdNestOverridesAsRequired = 0,
        msdNestOverridesAlways = 1,
        msdNestOverridesNever = 2,
    }

    /// <summary>
    /// Listed order does not match numeric order: Error is 10, the smallest, and None is 14, the
    /// largest. Comparisons such as &lt; or &gt; work on those numbers, not on the order written
    /// here.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("D7A40EE3-F566-4694-9D2B-A23424919E36")]
    public enum MsdMessageCenterPriority
    {
        msdMessageCenterPriorityInfo = 12,
        msdMessageCenterPriorityWarning = 11,
        msdMessageCenterPriorityError = 10,
        msdMessageCenterPriorityDebug = 13,
        msdMessageCenterPriorityNone = 14,
    }

    /// <summary>
    /// Zero is msdNewLevelDisplayFromConfig, the value of an unset field.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("AA79B237-6635-462A-BEB8-7F98A6C97CCB")]
    public enum MsdNewLevelDisplay
    {
        msdNewLevelDisplayFromConfig = 0,
        msdNewLevelDisplayAlways = 1,
        msdNewLevelDisplayNever = 2,
    }

    /// <summary>
    /// Numbered 1 to 4, so the default 0 names no block type.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("BD3952D3-4CEB-44E5-A850-2218B8DCBE21")]
    public enum MsdRasterBlockType
    {
        msdRasterBlockTypeLine = 1,
        msdRasterBlockTypeTile = 2,
        msdRasterBlockTypeStrip = 3,
        msdRasterBlockTypeImage = 4,
    }

    /// <summary>
    /// Values run 0 through 3 with zero as msdGlobalLineStyleScaleMaster, the value of an unset
    /// field.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("EC363066-BF90-4436-915B-583F67397064")]
    public enum MsdGlobalLineStyleScale
    {
        msdGlobalLineStyleScaleMaster = 0,
        msdGlobalLineStyleScaleNone = 1,
        msdGlobalLineStyleScaleReference = 2,
        msdGlobalLineStyleScaleBoth = 3,
    }

    /// <summary>
    /// The two options are separate bits, so OR-ing them gives 3 for both; the enum has no zero
    /// member.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("C33A56A5-BF60-4923-9EAE-049F56AC7E3E")]
    public enum MsdStandardsCheckerReplaceOptions
    {
        msdStandardsCheckerReplaceOptionCanIgnore = 1,
        msdStandardsCheckerReplaceOptionCanFix = 2,
    }

    /// <summary>
    /// Values run 0 through 6 with no gaps; members carry an underscore before the kind.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("47A8D6E0-7D75-4ABA-A4AE-983803031BB1")]
    public enum MsdRasterModificationType
    {
        msdRasterModificationType_ExtendedInformation = 0,
        msdRasterModificationType_GeoReferenceInformation = 1,
        msdRasterModificationType_RenderingInformation = 2,
        msdRasterModificationType_RasterInformation = 3,
        msdRasterModificationType_ClipMask = 4,
        msdRasterModificationType_ClipBoundary = 5,
        msdRasterModificationType_Reload = 6,
    }

    /// <summary>
    /// ReadWrite is 3, which contains Read's bit 1, so (mode &amp; msdFileAccessModeRead) != 0 is
    /// true for both members.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("08C473DC-39DF-47FB-A031-649F97F9C50A")]
    public enum MsdFileAccessMode
    {
        msdFileAccessModeRead = 1,
        msdFileAccessModeReadWrite = 3,
    }

    /// <summary>
    /// Each flag is its own bit and 8 is unused, so flags combine with OR: Snappable | Overlay is 1
    /// | 32 = 33. The default 0 means no flags.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("C4E5B212-DAAE-4B61-AA8B-3FDB3937FEC7")]
    public enum MsdTransientFlags
    {
        msdTransientFlagsSnappable = 1,
        msdTransientFlagsDisplayFirst = 2,
        msdTransientFlagsDontIncludeInFit = 4,
        msdTransientFlagsIncludeInPlot = 16,
        msdTransientFlagsOverlay = 32,
    }

    /// <summary>
    /// The values are 15 and 16 with no zero member, so an unset field holds neither area.
    /// </summary>
    public enum MsdStatusBarArea
    {
        msdStatusBarAreaMiddle = 15,
        msdStatusBarAreaLeft = 16,
    }

    /// <summary>
    /// Holds two fixed counts rather than choices; cast to int to use them as numbers, for example
    /// (int)MsdLimits.msdLimitsMaxViews is 8.
    /// </summary>
    public enum MsdLimits
    {
        msdLimitsMaxVertices = 5000,
        msdLimitsMaxViews = 8,
    }

    /// <summary>
    /// msdFontTypeUnknown is 3, a named member of its own, while the default 0 is
    /// msdFontTypeMicroStation.
    /// </summary>
    public enum MsdFontType
    {
        msdFontTypeMicroStation = 0,
        msdFontTypeSHX = 1,
        msdFontTypeWindowsTrueType = 2,
        msdFontTypeUnknown = 3,
    }

    /// <summary>
    /// Zero is msdMeasurementBaseNone, the value of an unset field.
    /// </summary>
    public enum MsdMeasurementBase
    {
        msdMeasurementBaseNone = 0,
        msdMeasurementBaseMeter = 1,
        msdMeasurementBaseDegree = 2,
    }

    /// <summary>
    /// Zero is msdMeasurementSystemUndefined, so an unset field reads as undefined.
    /// </summary>
    public enum MsdMeasurementSystem
    {
        msdMeasurementSystemUndefined = 0,
        msdMeasurementSystemEnglish = 1,
        msdMeasurementSystemMetric = 2,
    }

    /// <summary>
    /// Zero is msdLevelElementAccessAll, the value of an unset field.
    /// </summary>
    public enum MsdLevelElementAccess
    {
        msdLevelElementAccessAll = 0,
        msdLevelElementAccessLocked = 1,
        msdLevelElementAccessReadOnly = 2,
        msdLevelElementAccessViewOnly = 3,
    }

    /// <summary>
    /// Each value is six times the horizontal column (left 0, center 1, right 2) plus the vertical
    /// row (top 0, center 1, bottom 2): CenterCenter is 6 × 1 + 1 = 7 and RightBottom is 6 × 2 + 2
    /// = 14. Values in between, such as 3 to 5, name no member.
    /// </summary>
    public enum MsdTextJustification
    {
        msdTextJustificationLeftTop = 0,
        msdTextJustificationLeftCenter = 1,
        msdTextJustificationLeftBottom = 2,
        msdTextJustificationCenterTop = 6,
        msdTextJustificationCenterCenter = 7,
        msdTextJustificationCenterBottom = 8,
        msdTextJustificationRightTop = 12,
        msdTextJustificationRightCenter = 13,
        msdTextJustificationRightBottom = 14,
    }

    /// <summary>
    /// msdFillModeUseActive is -1, apart from the 0 to 2 fill states, so default(MsdFillMode) is
    /// msdFillModeNotFilled, not UseActive.
    /// </summary>
    public enum MsdFillMode
    {
        msdFillModeUseActive = -1,
        msdFillModeNotFilled = 0,
        msdFillModeFilled = 1,
        msdFillModeOutlined = 2,
    }

    /// <summary>
    /// Values run 0 through 11 with no gaps, starting from msdRenderingModeWireFrame.
    /// </summary>
    public enum MsdRenderingMode
    {
        msdRenderingModeWireFrame = 0,
        msdRenderingModeCrossSection = 1,
        msdRenderingModeWireMesh = 2,
        msdRenderingModeHiddenLine = 3,
        msdRenderingModeSolidFill = 4,
        msdRenderingModeConstantShade = 5,
        msdRenderingModeSmoothShade = 6,
        msdRenderingModePhong = 7,
        msdRenderingModeRayTrace = 8,
        msdRenderingModeRenderWireFrame = 9,
        msdRenderingModeRadiosity = 10,
        msdRenderingModeParticleTrace = 11,
    }

    /// <summary>
    /// The non-zero members are single bits (2, 4 and 8), and horizontal is 0, the value of an
    /// unset field.
    /// </summary>
    public enum MsdTextDirection
    {
        msdTextDirectionHorizontal = 0,
        msdTextDirectionVerticalMultiLineRightToLeft = 2,
        msdTextDirectionVertical = 4,
        msdTextDirectionRightToLeft = 8,
    }

    /// <summary>
    /// Values run 0 through 3, and zero is msdTextNodeLineSpacingTypeExact.
    /// </summary>
    public enum MsdTextNodeLineSpacingType
    {
        msdTextNodeLineSpacingTypeExact = 0,
        msdTextNodeLineSpacingTypeAutomatic = 1,
        msdTextNodeLineSpacingTypeExactFromLineTop = 2,
        msdTextNodeLineSpacingTypeAtLeast = 3,
    }

    /// <summary>
    /// Returned and set by the three source properties on Pattern. The TypeLibType value is
    /// type-library metadata only.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(16)))]
    public enum MsdValueSource
    {
        msdValueSourceCell = 0,
        msdValueSourceLevel = 1,
        msdValueSourceLocal = 2,
    }

    /// <summary>
    /// Declaration order is not numeric order; the numbers run from 0 and 1000 up to 1071 with
    /// gaps. msdXDatumTypeUnsupported is 0, so it is also the default of an unset field.
    /// </summary>
    public enum MsdXDatumType
    {
        msdXDatumTypeBinaryData = 1004,
        msdXDatumTypeControlString = 1002,
        msdXDatumTypeDatabaseHandle = 1005,
        msdXDatumTypeDistance = 1041,
        msdXDatumTypeInt16 = 1070,
        msdXDatumTypeInt32 = 1071,
        msdXDatumTypeLevel = 1003,
        msdXDatumTypePoint = 1010,
        msdXDatumTypeReal = 1040,
        msdXDatumTypeScaleFactor = 1042,
        msdXDatumTypeString = 1000,
        msdXDatumTypeUnsupported = 0,
        msdXDatumTypeWorldDirection = 1013,
        msdXDatumTypeWorldSpaceDisplacement = 1012,
        msdXDatumTypeWorldSpacePosition = 1011,
    }

    /// <summary>
    /// Wraps a flat element on the COM side. Like Pattern, its members are reached through slots in
    /// declaration order, so that order must not change.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("346D7DCB-1011-4446-A220-A5600CD29064")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4288)))]
    public interface PlanarElement {
        
        /// <summary>
        /// Get-only. Point3d is a struct, so the caller receives a copy, and changing its X, Y or Z
        /// does not change the element.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743809)))]
        MicroStationDGN.Point3d Normal {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743809)))]
            get;
        }
        
        /// <summary>
        /// Same by-reference shape as _GetPatternData: pVal's address and Size go to the COM side,
        /// and any value written there is seen in the caller's variable afterwards.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610743808)))]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        void _GetElementData([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int pVal, [System.Runtime.InteropServices.In()] int Size);
    }

    /// <summary>
    /// Sequential layout with three doubles gives 24 bytes in X, Y, Z order, which the COM side
    /// reads as is; reordering or adding fields changes that layout. A new Point3d is (0, 0, 0).
    /// </summary>
    [System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 8)]
    [System.Runtime.InteropServices.GuidAttribute("7B10D1D8-7A13-4AB2-8119-DFB0606C0C56")]
    public struct Point3d {
        
        public double X;
        
        public double Y;
        
        public double Z;
    }

    /// <summary>
    /// Two doubles in X, Y order, 16 bytes; the same layout rule as Point3d applies.
    /// </summary>
    [System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 8)]
    [System.Runtime.InteropServices.GuidAttribute("F8D3ADBC-D64D-4CD2-8E87-BC483096AAC3")]
    public struct Point2d {
        
        public double X;
        
        public double Y;
    }

    /// <summary>
    /// Two Point3d fields, Origin then Normal, for 48 bytes. The struct does not scale Normal to
    /// unit length, so any vector the caller stores is passed on as is.
    /// </summary>
    [System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 8)]
    [System.Runtime.InteropServices.GuidAttribute("D47B7B5D-3676-4151-9C3E-FB35463BC4B4")]
    public struct Plane3d {
        
        public Point3d Origin;
        
        public Point3d Normal;
    }
}
