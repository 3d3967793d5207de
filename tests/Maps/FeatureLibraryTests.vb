Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>TrmFxlCmd reading a feature library, run from a script in the host.</summary>
    <Collection("WinForms")>
    Public Class FeatureLibraryTests

        <Fact>
        Public Sub TrmFxlCmdCountsTheFeatureCodesOfTheFile()
            Dim Fxl As String = Path.Combine(Run.TempDir(), "codes.fxl")
            ' The library declares one layer (EDGE), no symbol definitions and three feature codes
            ' (TREE, EP and BLD). That is why the import reports 1 layer, 0 blocks and 3 keys.
            File.WriteAllText(Fxl, "<?xml version=""1.0"" encoding=""utf-8""?><FeatureDefinition><LayerDefinitions>" &
                "<LayerDefinition><Name>EDGE</Name></LayerDefinition></LayerDefinitions><FeatureDefinitions>" &
                "<PointFeatureDefinition Code=""TREE"" Layer=""EDGE""/><LineFeatureDefinition Code=""EP"" Layer=""EDGE""/>" &
                "<PolygonFeatureDefinition Code=""BLD"" Layer=""EDGE""/></FeatureDefinitions></FeatureDefinition>")
            ' The ">file" line answers the command's file prompt with the path written above.
            Dim Res As Run.Result = Run.Acad(Run.Lines("TrmFxlCmd", ">file " & Fxl))
            Assert.Contains("DS> Imported 1 Layers, 0 Blocks, 3 Keys", Res.Output)
        End Sub

    End Class

End Namespace
