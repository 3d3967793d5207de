Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>LandXML import (DwgXmlImp) and export (DwgXmlExp) of points, a point group, a plan feature and a surface.</summary>
    <Collection("WinForms")>
    Public Class LandXmlTests

        ''' <summary>
        ''' Writes a metric LandXML 1.2 file with three points: 1 coded CP, and 2 and 3 coded TREE.
        ''' It also holds a group TREES that refers to points 2 and 3 by pntRef, a plan feature
        ''' Fence made of two lines from 1000 500 to 1000 540 to 1020 540, and a TIN surface Ground
        ''' with one face over the same three points. Every coordinate pair is written northing
        ''' first.
        ''' </summary>
        Private Shared Sub WriteSite(Xml As String)
            File.WriteAllText(Xml, "<?xml version=""1.0""?>" & vbLf &
                "<LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.2"" version=""1.2"">" &
                "<Units><Metric linearUnit=""meter"" areaUnit=""squareMeter"" volumeUnit=""cubicMeter"" angularUnit=""decimal degrees"" directionUnit=""decimal degrees""/></Units>" &
                "<Application name=""Test"" desc=""Test"" version=""1""/>" &
                "<CgPoints><CgPoint name=""1"" code=""CP"">1000.0 500.0 10.0</CgPoint><CgPoint name=""2"" code=""TREE"">1010.0 520.0 11.5</CgPoint>" &
                "<CgPoint name=""3"" code=""TREE"">1030.0 505.0 12.0</CgPoint></CgPoints>" &
                "<CgPoints name=""TREES""><CgPoint pntRef=""2""/><CgPoint pntRef=""3""/></CgPoints>" &
                "<PlanFeatures name=""Site""><PlanFeature name=""Fence""><CoordGeom>" &
                "<Line><Start>1000.0 500.0</Start><End>1000.0 540.0</End></Line><Line><Start>1000.0 540.0</Start><End>1020.0 540.0</End></Line>" &
                "</CoordGeom></PlanFeature></PlanFeatures>" &
                "<Surfaces><Surface name=""Ground""><Definition surfType=""TIN""><Pnts><P id=""1"">1000.0 500.0 10.0</P><P id=""2"">1010.0 520.0 11.5</P>" &
                "<P id=""3"">1030.0 505.0 12.0</P></Pnts><Faces><F>1 2 3</F></Faces></Definition></Surface></Surfaces></LandXML>")
        End Sub

        <Fact>
        Public Sub DwgXmlImpDrawsThePointsFeaturesAndSurface()
            Dim Dir As String = Run.TempDir()
            Dim Xml As String = Path.Combine(Dir, "site.xml")
            WriteSite(Xml)
            ' The first Accept has no file name set, so it raises "No Input File Designated",
            ' which OK closes. The file name is then set and accepted.
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"DwgXmlImp", ">click Accept", ">click OK", ">set FilNam " & Xml, ">click Accept", "LIST"}), Dir)
            Assert.Contains("No Input File Designated", Res.Output)
            ' LandXML gives northing first: 1000 500 is easting 500, northing 1000.
            Assert.Contains("pos = (500,1000,10)", Res.Output)
            Assert.Contains("text ""TREE""", Res.Output)
            ' The Fence ends at 1020 540, that is northing 1020 and easting 540, so its vertex is
            ' drawn at (540,1020).
            Assert.Contains("{p=(540,1020),", Res.Output)
            ' The surface Ground is drawn as a block with that name.
            Assert.Contains("block Ground", Res.Output)
        End Sub

        <Fact>
        Public Sub DwgXmlExpWritesThePointGroupsAndSurfaces()
            Dim Dir As String = Run.TempDir()
            Dim Xml As String = Path.Combine(Dir, "site.xml"), Out As String = Path.Combine(Dir, "out.xml")
            WriteSite(Xml)
            ' The export runs in the same session straight after the import, so it writes back
            ' what the import drew.
            Run.Acad(String.Join(vbLf, {"DwgXmlImp", ">set FilNam " & Xml, ">click Accept", "DwgXmlExp", ">set FilNam " & Out, ">click Accept"}), Dir)
            Dim Txt As String = File.ReadAllText(Out)
            ' Points go out by group: the TREES group's two points, northing first.
            Assert.Contains("<CgPoint name='2' code='TREE'>1010.00000000 520.00000000 11.500000</CgPoint>", Txt)
            Assert.Contains("<CgPoints name='TREES'>", Txt)
            Assert.Contains("<Surface name='Ground'", Txt)
            Assert.Contains("<F>1 2 3</F>", Txt)
        End Sub

        <Fact>
        Public Sub DwgXmlExpEscapesAnAmpersandInAPointCode()
            Dim Dir As String = Run.TempDir()
            Dim Xml As String = Path.Combine(Dir, "site.xml"), Out As String = Path.Combine(Dir, "out.xml")
            WriteSite(Xml)
            ' Point 2's code becomes "TREE &amp; ROOT" in the source file, which the import reads
            ' as TREE & ROOT.
            File.WriteAllText(Xml, File.ReadAllText(Xml).Replace("code=""TREE"">1010.0", "code=""TREE &amp; ROOT"">1010.0"))
            Run.Acad(String.Join(vbLf, {"DwgXmlImp", ">set FilNam " & Xml, ">click Accept", "DwgXmlExp", ">set FilNam " & Out, ">click Accept"}), Dir)
            ' The file must stay well-formed XML: a bare & in the code attribute makes it unreadable.
            Dim Doc As New System.Xml.XmlDocument()
            ' Load throws on output that is not well-formed XML, and that fails the test before
            ' the assertion runs.
            Doc.Load(Out)
            Dim Nsm As New System.Xml.XmlNamespaceManager(Doc.NameTable)
            ' The exported elements sit in the LandXML namespace, so XPath needs a prefix mapped
            ' to it to find them.
            Nsm.AddNamespace("lx", "http://www.landxml.org/schema/LandXML-1.2")
            ' The attribute value is read after XML unescaping, so the export must write the & as
            ' an escape for the value to come back whole.
            Assert.Equal("TREE & ROOT", Doc.SelectSingleNode("//lx:CgPoint[@name='2']/@code", Nsm).Value)
        End Sub

    End Class

End Namespace
