' Exposes the program's user settings as shared properties, each read through RegGetValue and
' written through RegPutValue under the application name "MapWorks", a section name and a key. The
' class holds no fields, so every read calls RegGetValue again, and the fallback written in each
' getter is only passed along; it is not stored until a setter runs. A getter and its setter must
' name the same section and key, including keys built through InsUniNam, or written values would
' not be seen by later reads. Most properties only store and fetch, but GenWebFol also creates
' folders and PntDecTol also updates AppSupport.AppPntDec.
Imports DotNetSupp.GenRegistry

''' <summary>
''' Every member is Shared, so callers reach the settings through the class name. Nothing in this
''' class creates an instance of it.
''' </summary>
Public NotInheritable Class MapDefault

    Public Shared Property AliOfsTpl As String
        Get
            ' Getters return their result by assigning to the property name. RegGetValue hands
            ' back an Object, so each getter converts it with CStr, CBool, CInt, CSng, CDbl or
            ' CDate, and a stored value that cannot be converted raises an InvalidCastException at
            ' that point rather than in the caller.
            AliOfsTpl = CStr(RegGetValue("MapWorks", "AppGenSet", "OfsTpl", "[OF]L/R"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "OfsTpl", value)
        End Set
    End Property
    Public Shared Property AliStaFmt As String
        Get
            ' The fallback "0+00.00" is a .NET custom numeric format if it is given to ToString,
            ' where "+" is a literal. For example, 1234.5 would become "12+34.50".
            AliStaFmt = CStr(RegGetValue("MapWorks", "AppGenSet", "StaFmt", "0+00.00"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "StaFmt", value)
        End Set
    End Property
    Public Shared Property AliStaTpl As String
        Get
            AliStaTpl = CStr(RegGetValue("MapWorks", "AppGenSet", "StaTpl", "[ST]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "StaTpl", value)
        End Set
    End Property
    Public Shared Property AliLeaFmt As String
        Get
            ' This one sits in section AppAliSet under key SymFmt, unlike the other Ali
            ' properties, which use AppGenSet. Getter and setter both name that pair, so a change
            ' to either must be made in both.
            AliLeaFmt = CStr(RegGetValue("MapWorks", "AppAliSet", "SymFmt", "[ST,2]\P[OF,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppAliSet", "SymFmt", value)
        End Set
    End Property
    Public Shared Property DisDwgWrn As Boolean
        Get
            ' CBool accepts a stored Boolean or the strings "True" and "False" in any case. Any
            ' other text throws, so a hand-edited value can break this read.
            DisDwgWrn = CBool(RegGetValue("MapWorks", "AppGenSet", "DwgWrn", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "DwgWrn", value)
        End Set
    End Property
    Public Shared Property DisFldOff As Boolean
        Get
            DisFldOff = CBool(RegGetValue("MapWorks", "AppGenSet", "FldOff", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "FldOff", value)
        End Set
    End Property

    Public Shared Property DisGlyTog As Boolean
        Get
            DisGlyTog = CBool(RegGetValue("MapWorks", "AppGenSet", "GlyTog", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "GlyTog", value)
        End Set
    End Property

    Public Shared Property DisPlnLtp As Boolean
        Get
            DisPlnLtp = CBool(RegGetValue("MapWorks", "AppGenSet", "PlnLtp", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "PlnLtp", value)
        End Set
    End Property
    Public Shared Property GenDatFol As String
        Get
            ' The fallback is rebuilt on every read from AppTopFol. If AppTopFol is C:\MapWorks,
            ' the result is C:\MapWorks\Data, so changing AppTopFol moves this default until a
            ' value has been stored. The same holds for GenPntFol and GenSymFol.
            GenDatFol = CStr(RegGetValue("MapWorks", "AppGenSet", "DatFol", String.Format("{0}\Data", AppTopFol)))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "DatFol", value)
        End Set
    End Property
    Public Shared Property GenPntFol As String
        Get
            GenPntFol = CStr(RegGetValue("MapWorks", "AppGenSet", "PntFol", String.Format("{0}\Points", AppTopFol)))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "PntFol", value)
        End Set
    End Property
    Public Shared Property GenSymFol As String
        Get
            GenSymFol = CStr(RegGetValue("MapWorks", "AppGenSet", "SymFol", String.Format("{0}\Symbols", AppTopFol)))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "SymFol", value)
        End Set
    End Property
    Public Shared Property GenWebFol As String
        Get
            ' Path.GetTempPath ends with a directory separator, so plain concatenation is enough.
            ' For example, a temp path of C:\Temp\ gives C:\Temp\Web Map Cache.
            Dim _DefPth As String = String.Concat(IO.Path.GetTempPath, "Web Map Cache")
            Dim MapPth As String = CStr(RegGetValue("MapWorks", "AppGenSet", "WebFol", _DefPth))
            ' Reading this property has a side effect: it creates the folder, including any
            ' missing parents. CreateDirectory throws on an invalid path or denied access, so a
            ' bad stored path makes every read of this property fail.
            If Not IO.Directory.Exists(MapPth) = True Then IO.Directory.CreateDirectory(MapPth)
            GenWebFol = MapPth
        End Get
        Set(value As String)
            ' The folder is created before the value is stored. If creation throws, RegPutValue is
            ' never reached and the previously stored folder stays in effect.
            If Not IO.Directory.Exists(value) Then IO.Directory.CreateDirectory(value)
            RegPutValue("MapWorks", "AppGenSet", "WebFol", value)
        End Set
    End Property
    Public Shared Property GenBrgSpc As String
        Get
            GenBrgSpc = CStr(RegGetValue("MapWorks", "AppGenSet", "BrgSpc", " "))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "BrgSpc", value)
        End Set
    End Property
    Public Shared Property GenDynTbl As Boolean
        Get
            GenDynTbl = CBool(RegGetValue("MapWorks", "AppGenSet", "DynTbl", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "DynTbl", value)
        End Set
    End Property
    Public Shared Property GenDynUpd As Boolean
        Get
            GenDynUpd = CBool(RegGetValue("MapWorks", "AppGenSet", "DynUpd", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "DynUpd", value)
        End Set
    End Property
    Public Shared Property GenMakMpo As Boolean
        Get
            GenMakMpo = CBool(RegGetValue("MapWorks", "AppGenSet", "MakMpo", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "MakMpo", value)
        End Set
    End Property
    Public Shared Property GenMidOrd As Double
        Get
            ' The key passes through InsUniNam in both the getter and the setter. They reach the
            ' same stored entry only as long as InsUniNam returns the same name for "MidOrd"
            ' between the two calls. CDbl parses a stored string using the current culture.
            GenMidOrd = CDbl(RegGetValue("MapWorks", "AppGenSet", InsUniNam("MidOrd"), 0.05))
        End Get
        Set(value As Double)
            RegPutValue("MapWorks", "AppGenSet", InsUniNam("MidOrd"), value)
        End Set
    End Property
    Public Shared Property GenTrnCmd As Boolean
        Get
            GenTrnCmd = CBool(RegGetValue("MapWorks", "AppGenSet", "TrnCmd", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "TrnCmd", value)
        End Set
    End Property
    Public Shared Property GenUseAzi As Boolean
        Get
            GenUseAzi = CBool(RegGetValue("MapWorks", "AppGenSet", "UseAzi", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppGenSet", "UseAzi", value)
        End Set
    End Property
    Public Shared Property GeoBorBlk As String
        Get
            GeoBorBlk = CStr(RegGetValue("MapWorks", "AppGeoSet", "BorBlk", "BOREHOLE"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGeoSet", "BorBlk", value)
        End Set
    End Property
    Public Shared Property GeoBorLay As String
        Get
            GeoBorLay = CStr(RegGetValue("MapWorks", "AppGeoSet", "BorLay", "Boreholes"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGeoSet", "BorLay", value)
        End Set
    End Property
    Public Shared Property GeoBorScl As Single
        Get
            ' The fallback is the Double literal 200.0, which CSng narrows to Single. Values
            ' written through the setter are Single.
            GeoBorScl = CSng(RegGetValue("MapWorks", "AppGeoSet", "BorScl", 200.0))
        End Get
        Set(value As Single)
            RegPutValue("MapWorks", "AppGeoSet", "BorScl", value)
        End Set
    End Property
    Public Shared Property GeoBorTag As String
        Get
            GeoBorTag = CStr(RegGetValue("MapWorks", "AppGeoSet", "BorTag", "NAME"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGeoSet", "BorTag", value)
        End Set
    End Property
    Public Shared Property GeoCstFil As String
        Get
            GeoCstFil = CStr(RegGetValue("MapWorks", "AppGeoSet", "CstFil", ""))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGeoSet", "CstFil", value)
        End Set
    End Property
    Public Shared Property HtmBakCol As String
        Get
            HtmBakCol = CStr(RegGetValue("MapWorks", "AppGenSet", "HtmBak", "#323232"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "HtmBak", value)
        End Set
    End Property
    Public Shared Property HtmBdrCol As String
        Get
            HtmBdrCol = CStr(RegGetValue("MapWorks", "AppGenSet", "HtmBdc", "#FFFFFF"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "HtmBdc", value)
        End Set
    End Property
    Public Shared Property HtmForCol As String
        Get
            HtmForCol = CStr(RegGetValue("MapWorks", "AppGenSet", "HtmFor", "#FFFFFF"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "HtmFor", value)
        End Set
    End Property
    Public Shared Property HtmFntNam As String
        Get
            HtmFntNam = CStr(RegGetValue("MapWorks", "AppGenSet", "HtmFnt", "Arial"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "HtmFnt", value)
        End Set
    End Property
    Public Shared Property HtmFntSiz As String
        Get
            HtmFntSiz = CStr(RegGetValue("MapWorks", "AppGenSet", "HtmSiz", "2"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppGenSet", "HtmSiz", value)
        End Set
    End Property
    Public Shared Property LblAreTpl As String
        Get
            ' The label templates and the two Lbl...Min values go through InsUniNam. LblCrvSpc,
            ' LblLinBlk, LblLinVis, LblSizUpd and LblTxtOri use fixed keys instead, so their
            ' stored values do not vary with whatever InsUniNam adds.
            LblAreTpl = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("AreTpl"), "[AC,2] Sq.Ft.\P[AA,3] Acres"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("AreTpl"), value)
        End Set
    End Property
    Public Shared Property LblCrvTop As String
        Get
            LblCrvTop = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("CrvTop"), "L=[AL,2] D=[DA,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("CrvTop"), value)
        End Set
    End Property
    Public Shared Property LblCrvBot As String
        Get
            LblCrvBot = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("CrvBot"), "R=[RL,2] C=[CL,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("CrvBot"), value)
        End Set
    End Property
    Public Shared Property LblCrvSpc As String
        Get
            ' This value is kept as a String even though its fallback looks numeric, so any
            ' arithmetic use needs parsing by the caller. The same holds for LblCrvMin and
            ' LblLinMin.
            LblCrvSpc = CStr(RegGetValue("MapWorks", "AppLabSet", "CrvSpc", "1.5"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", "CrvSpc", value)
        End Set
    End Property
    Public Shared Property LblCrvMin As String
        Get
            LblCrvMin = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("CrvMin"), "50.0"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("CrvMin"), value)
        End Set
    End Property
    Public Shared Property LblLinBlk As String
        Get
            ' IIf evaluates ProductName(ActEdt()) on every read, even when a value is already
            ' stored, because the fallback argument is computed before RegGetValue runs. ToUpper
            ' makes the test case-insensitive, so "AutoCAD" selects LabLinDyn and any other name
            ' selects LabLinStd. IIf returns an Object, which CStr converts.
            LblLinBlk = CStr(RegGetValue("MapWorks", "AppLabSet", "LinBlk", IIf(ProductName(ActEdt()).ToUpper = "AUTOCAD", "LabLinDyn", "LabLinStd")))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", "LinBlk", value)
        End Set
    End Property
    Public Shared Property LblLinVis As String
        Get
            ' This uses the same product test as LblLinBlk. A non-matching product yields an empty
            ' fallback rather than "None".
            LblLinVis = CStr(RegGetValue("MapWorks", "AppLabSet", "LinVis", IIf(ProductName(ActEdt()).ToUpper = "AUTOCAD", "None", "")))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", "LinVis", value)
        End Set
    End Property
    Public Shared Property LblLinTop As String
        Get
            LblLinTop = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LinTop"), "[BR,0]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LinTop"), value)
        End Set
    End Property
    Public Shared Property LblLinBot As String
        Get
            LblLinBot = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LinBot"), "[HD,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LinBot"), value)
        End Set
    End Property
    Public Shared Property LblLinMin As String
        Get
            LblLinMin = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LinMin"), "40.0"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LinMin"), value)
        End Set
    End Property
    Public Shared Property LblLeaCrd As String
        Get
            LblLeaCrd = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LeaCrd"), "N:[NC,2]\PE:[EC,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LeaCrd"), value)
        End Set
    End Property
    Public Shared Property LblLeaCrv As String
        Get
            LblLeaCrv = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LeaCrv"), "R=[RL,2]\PL=[AL,2]\PD=[DA,0]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LeaCrv"), value)
        End Set
    End Property
    Public Shared Property LblLeaLin As String
        Get
            LblLeaLin = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("LeaLin"), "[BR,0]\P[HD,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("LeaLin"), value)
        End Set
    End Property
    Public Shared Property LblSizUpd As Boolean
        Get
            LblSizUpd = CBool(RegGetValue("MapWorks", "AppLabSet", "SizUpd", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppLabSet", "SizUpd", value)
        End Set
    End Property
    Public Shared Property LblSlpTpl As String
        Get
            LblSlpTpl = CStr(RegGetValue("MapWorks", "AppLabSet", InsUniNam("SlpTpl"), "[PG,1]%\P[SD,2]"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppLabSet", InsUniNam("SlpTpl"), value)
        End Set
    End Property
    Public Shared Property LblTxtOri As Boolean
        Get
            LblTxtOri = CBool(RegGetValue("MapWorks", "AppLabSet", "TxtOri", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppLabSet", "TxtOri", value)
        End Set
    End Property
    Public Shared Property ParIncExt As Boolean
        Get
            ParIncExt = CBool(RegGetValue("MapWorks", "AppParSet", "IncExt", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppParSet", "IncExt", value)
        End Set
    End Property
    Public Shared Property PntAttNam As String
        Get
            ' Holds one comma-separated string of attribute names rather than a list. Callers
            ' receive the text exactly as stored, and PntAttDes and PntAttElv follow the same
            ' form.
            PntAttNam = CStr(RegGetValue("MapWorks", "AppPntSet", "AttNam", "POINT,PN,PNTNUM,PNTNO,PT#"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppPntSet", "AttNam", value)
        End Set
    End Property
    Public Shared Property PntAttDes As String
        Get
            PntAttDes = CStr(RegGetValue("MapWorks", "AppPntSet", "AttDes", "DESCRIPTION,DESC,DESC2,PNTDES,PD"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppPntSet", "AttDes", value)
        End Set
    End Property
    Public Shared Property PntAttElv As String
        Get
            PntAttElv = CStr(RegGetValue("MapWorks", "AppPntSet", "AttElv", "ELEVATION,ELEV,ELEV2,PNTELV,ZC"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppPntSet", "AttElv", value)
        End Set
    End Property
    Public Shared Property PntDecTol As Integer
        Get
            ' This point setting is stored in section AppGenSet, not AppPntSet. Anyone searching
            ' the stored settings must look there.
            PntDecTol = CInt(RegGetValue("MapWorks", "AppGenSet", "DecTol", 6))
        End Get
        Set(value As Integer)
            ' The stored value is written first, and only then is it copied into
            ' AppSupport.AppPntDec. The getter never touches AppPntDec, so the two stay in step
            ' only when changes go through this setter. CInt on the fallback 6 returns 6
            ' unchanged.
            RegPutValue("MapWorks", "AppGenSet", "DecTol", value)
            AppSupport.AppPntDec = value
        End Set
    End Property
    Public Shared Property PntPmtDes As Boolean
        Get
            PntPmtDes = CBool(RegGetValue("MapWorks", "AppPntSet", "PmtDes", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppPntSet", "PmtDes", value)
        End Set
    End Property
    Public Shared Property PntPmtElv As Boolean
        Get
            PntPmtElv = CBool(RegGetValue("MapWorks", "AppPntSet", "PmtElv", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppPntSet", "PmtElv", value)
        End Set
    End Property
    Public Shared Property PntSymNam As String
        Get
            PntSymNam = CStr(RegGetValue("MapWorks", "AppPntSet", "SymNam", "SurveyPoint"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppPntSet", "SymNam", value)
        End Set
    End Property
    Public Shared Property PntSizUpd As Boolean
        Get
            PntSizUpd = CBool(RegGetValue("MapWorks", "AppPntSet", "SizUpd", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppPntSet", "SizUpd", value)
        End Set
    End Property
    Public Shared Property PntTxtFmt As String
        Get
            ' The fallback is a comma-separated string of single letters, returned as one String.
            ' No splitting or checking happens here.
            PntTxtFmt = CStr(RegGetValue("MapWorks", "AppPntSet", "TxtFmt", "P,N,E,Z,D"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppPntSet", "TxtFmt", value)
        End Set
    End Property
    Public Shared Property PntUseNam As Boolean
        Get
            PntUseNam = CBool(RegGetValue("MapWorks", "AppPntSet", "UseNam", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppPntSet", "UseNam", value)
        End Set
    End Property
    Public Shared Property SecQuiCap As Boolean
        Get
            SecQuiCap = CBool(RegGetValue("MapWorks", "AppSecSet", "QuiCap", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppSecSet", "QuiCap", value)
        End Set
    End Property
    Public Shared Property SurColMaj As Integer
        Get
            ' CInt rounds a fractional stored value to the nearest even integer on ties, so 2.5
            ' reads back as 2 and 3.5 as 4. SurColMin, SurDrwMax, PntDecTol and UpdNumDay convert
            ' the same way.
            SurColMaj = CInt(RegGetValue("MapWorks", "AppSurSet", "ColMaj", 140))
        End Get
        Set(value As Integer)
            RegPutValue("MapWorks", "AppSurSet", "ColMaj", value)
        End Set
    End Property
    Public Shared Property SurColMin As Integer
        Get
            SurColMin = CInt(RegGetValue("MapWorks", "AppSurSet", "ColMin", 8))
        End Get
        Set(value As Integer)
            RegPutValue("MapWorks", "AppSurSet", "ColMin", value)
        End Set
    End Property
    Public Shared Property SurDrwCon As Boolean
        Get
            SurDrwCon = CBool(RegGetValue("MapWorks", "AppSurSet", "DrwCon", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppSurSet", "DrwCon", value)
        End Set
    End Property
    Public Shared Property SurDrwInt As Single
        Get
            ' Stored as Single, so a value such as 0.1 written through the setter comes back as
            ' the nearest Single, not the exact decimal.
            SurDrwInt = CSng(RegGetValue("MapWorks", "AppSurSet", "DrwInt", 2.0))
        End Get
        Set(value As Single)
            RegPutValue("MapWorks", "AppSurSet", "DrwInt", value)
        End Set
    End Property
    Public Shared Property SurDrwMax As Integer
        Get
            SurDrwMax = CInt(RegGetValue("MapWorks", "AppSurSet", "DrwMax", 64000))
        End Get
        Set(value As Integer)
            RegPutValue("MapWorks", "AppSurSet", "DrwMax", value)
        End Set
    End Property
    Public Shared Property SurDrwBnd As Boolean
        Get
            SurDrwBnd = CBool(RegGetValue("MapWorks", "AppSurSet", "DrwBnd", True))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppSurSet", "DrwBnd", value)
        End Set
    End Property
    Public Shared Property SurDrwTin As Boolean
        Get
            SurDrwTin = CBool(RegGetValue("MapWorks", "AppSurSet", "DrwTin", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppSurSet", "DrwTin", value)
        End Set
    End Property
    Public Shared Property SurSptFmt As String
        Get
            ' This is a string kept per key from InsUniNam. The getter applies no check that it is
            ' a valid format, so validation is up to its consumer.
            SurSptFmt = CStr(RegGetValue("MapWorks", "AppSurSet", InsUniNam("SptFmt"), "0.00"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppSurSet", InsUniNam("SptFmt"), value)
        End Set
    End Property
    Public Shared Property SurTinMth As String
        Get
            ' The fallback is returned as plain text. Nothing here restricts the stored string to
            ' a known set of names.
            SurTinMth = CStr(RegGetValue("MapWorks", "AppSurSet", "TinMth", "Dwyer"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppSurSet", "TinMth", value)
        End Set
    End Property
    Public Shared Property UpdDatSrc As String
        Get
            UpdDatSrc = CStr(RegGetValue("MapWorks", "AppUpdSet", "DatSrc", "server.example"))
        End Get
        Set(value As String)
            RegPutValue("MapWorks", "AppUpdSet", "DatSrc", value)
        End Set
    End Property
    Public Shared Property UpdLstDat As Date
        Get
            ' The fallback is a Date value, passed straight through. If the stored value comes
            ' back as text, CDate parses it with the current culture, so a string written under
            ' another culture can read as a different day or fail to convert.
            UpdLstDat = CDate(RegGetValue("MapWorks", "AppUpdSet", "LstDat", New Date(2020, 1, 1)))
        End Get
        Set(value As Date)
            RegPutValue("MapWorks", "AppUpdSet", "LstDat", value)
        End Set
    End Property
    Public Shared Property UpdNumDay As Integer
        Get
            ' CInt converts the stored Object with the same rounding as the other Integer
            ' settings. An out-of-range stored value raises an OverflowException.
            UpdNumDay = CInt(RegGetValue("MapWorks", "AppUpdSet", "NumDay", 32767))
        End Get
        Set(value As Integer)
            RegPutValue("MapWorks", "AppUpdSet", "NumDay", value)
        End Set
    End Property
    Public Shared Property UpdChkNow As Boolean
        Get
            ' This flag defaults to False when nothing has been stored. Like every flag here, it
            ' is read fresh on each access, so a value written through the setter is seen by the
            ' very next read.
            UpdChkNow = CBool(RegGetValue("MapWorks", "AppUpdSet", "ChkNow", False))
        End Get
        Set(value As Boolean)
            RegPutValue("MapWorks", "AppUpdSet", "ChkNow", value)
        End Set
    End Property

End Class
