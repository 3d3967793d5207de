Imports System.ComponentModel

''' <summary>
''' The settings the settings dialog edits in its property grid: a working copy of MapDefault's
''' properties of the same names, grouped into categories by their prefix.
''' </summary>
Public Class AppSetClass

    ''' <summary>
    ''' Grouping in the grid follows the category text alone, so a property whose category string
    ''' differs in spelling shows under a separate heading instead of joining this one.
    ''' </summary>
    <Category("Alignments")>
    Public Property AliLeaFmt As String

    <Category("Alignments")>
    Public Property AliStaFmt As String

    ''' <summary>
    ''' Boolean settings are auto-properties, so each starts as False until it is assigned.
    ''' </summary>
    <Category("Display")>
    Public Property DisDwgWrn As Boolean

    <Category("Display")>
    Public Property DisFldOff As Boolean

    <Category("Display")>
    Public Property DisGlyTog As Boolean

    <Category("Display")>
    Public Property DisPlnLtp As Boolean

    ''' <summary>
    ''' String settings start as Nothing, not as text, until they are assigned, so code reading them
    ''' before they are filled must allow for Nothing.
    ''' </summary>
    <Category("General")>
    Public Property GenBrgSpc As String

    <Category("General")>
    Public Property GenDatFol As String

    <Category("General")>
    Public Property GenDynTbl As Boolean

    <Category("General")>
    Public Property GenDynUpd As Boolean

    <Category("General")>
    Public Property GenMakMpo As Boolean

    ''' <summary>
    ''' GenMidOrd is a Double, while GeoBorScl and SurDrwInt are Single, so only GenMidOrd keeps
    ''' full double precision when values are copied in and out.
    ''' </summary>
    <Category("General")>
    Public Property GenMidOrd As Double

    <Category("General")>
    Public Property GenPntFol As String

    <Category("General")>
    Public Property GenSymFol As String

    <Category("General")>
    Public Property GenTrnCmd As Boolean

    <Category("General")>
    Public Property GenUseAzi As Boolean

    <Category("General")>
    Public Property GenWebFol As String

    <Category("Geology")>
    Public Property GeoBorBlk As String

    <Category("Geology")>
    Public Property GeoBorLay As String

    ''' <summary>
    ''' As a Single, GeoBorScl holds about seven significant digits, and a longer scale value is
    ''' rounded when stored.
    ''' </summary>
    <Category("Geology")>
    Public Property GeoBorScl As Single

    <Category("Geology")>
    Public Property GeoBorTag As String

    <Category("Geology")>
    Public Property GeoCstFil As String

    <Category("Labels")>
    Public Property LblAreTpl As String

    <Category("Labels")>
    Public Property LblCrvBot As String

    <Category("Labels")>
    Public Property LblCrvMin As String

    <Category("Labels")>
    Public Property LblCrvSpc As String

    <Category("Labels")>
    Public Property LblCrvTop As String

    <Category("Labels")>
    Public Property LblLeaCrd As String

    <Category("Labels")>
    Public Property LblLeaCrv As String

    <Category("Labels")>
    Public Property LblLeaLin As String

    <Category("Labels")>
    Public Property LblLinBlk As String

    <Category("Labels")>
    Public Property LblLinBot As String

    <Category("Labels")>
    Public Property LblLinMin As String

    <Category("Labels")>
    Public Property LblLinTop As String

    <Category("Labels")>
    Public Property LblLinVis As String

    <Category("Labels")>
    Public Property LblSizUpd As Boolean

    <Category("Labels")>
    Public Property LblSlpTpl As String

    <Category("Labels")>
    Public Property LblTxtOri As Boolean

    ''' <summary>
    ''' ParIncExt is the only member of the Parcels category, so the grid shows it as a one-entry
    ''' group.
    ''' </summary>
    <Category("Parcels")>
    Public Property ParIncExt As Boolean

    <Category("Points")>
    Public Property PntAttDes As String

    <Category("Points")>
    Public Property PntAttElv As String

    <Category("Points")>
    Public Property PntAttNam As String

    ''' <summary>
    ''' PntDecTol is an Integer with no range check here, so zero or negative values are stored as
    ''' given.
    ''' </summary>
    <Category("Points")>
    Public Property PntDecTol As Integer

    <Category("Points")>
    Public Property PntPmtDes As Boolean

    <Category("Points")>
    Public Property PntPmtElv As Boolean

    <Category("Points")>
    Public Property PntSizUpd As Boolean

    <Category("Points")>
    Public Property PntSymNam As String

    <Category("Points")>
    Public Property PntTxtFmt As String

    ''' <summary>
    ''' The Htm-prefixed properties are grouped under Reports, which breaks the prefix-to-category
    ''' naming that the other groups follow.
    ''' </summary>
    <Category("Reports")>
    Public Property HtmBakCol As String

    <Category("Reports")>
    Public Property HtmBdrCol As String

    <Category("Reports")>
    Public Property HtmFntNam As String

    <Category("Reports")>
    Public Property HtmFntSiz As String

    <Category("Reports")>
    Public Property HtmForCol As String

    ''' <summary>
    ''' Integer settings start at 0 until they are assigned.
    ''' </summary>
    <Category("Surfaces")>
    Public Property SurColMaj As Integer

    <Category("Surfaces")>
    Public Property SurColMin As Integer

    <Category("Surfaces")>
    Public Property SurDrwBnd As Boolean

    <Category("Surfaces")>
    Public Property SurDrwCon As Boolean

    <Category("Surfaces")>
    Public Property SurDrwInt As Single

    <Category("Surfaces")>
    Public Property SurDrwMax As Integer

    <Category("Surfaces")>
    Public Property SurDrwTin As Boolean

    <Category("Surfaces")>
    Public Property SurSptFmt As String

    <Category("Surfaces")>
    Public Property SurTinMth As String

    ''' <summary>
    ''' The Updates group mixes Boolean, String, Date and Integer types, and the grid chooses an
    ''' editor for each property by its type.
    ''' </summary>
    <Category("Updates")>
    Public Property UpdChkNow As Boolean

    <Category("Updates")>
    Public Property UpdDatSrc As String

    ''' <summary>
    ''' UpdLstDat is a Date, which starts at Date.MinValue when it has never been assigned.
    ''' </summary>
    <Category("Updates")>
    Public Property UpdLstDat As Date

    ''' <summary>
    ''' UpdNumDay accepts any Integer, because nothing in this class checks its range.
    ''' </summary>
    <Category("Updates")>
    Public Property UpdNumDay As Integer

End Class
