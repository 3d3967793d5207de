' Loads and unloads CUI menu groups by queuing AutoLISP command expressions on the active
' document's command line. Load and Unload ignore empty names, build the expression and hand it to
' SendCommand. Any failure just beeps and returns.
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Customization
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.Windows
Public Module SupExtCuiMenuGroup
    Public Sub Load(ByVal MnuGrpFilNam As String)
        If Not ToBool(MnuGrpFilNam) Then Exit Sub
        Try
            ' Only an exception matters here; the returned command text is not used.
            Dim LisStr As String = CuiLoad(MnuGrpFilNam)
        Catch exs As Exception
            Beep()
            Exit Sub
        End Try
    End Sub
    Public Sub Unload(ByVal MnuNam As String)
        If Not ToBool(MnuNam) Then Exit Sub
        Try
            Dim CurDoc As Autodesk.AutoCAD.ApplicationServices.Document = ActvDoc()
            Dim CurCmd As String = "(command ""_.CUIUNLOAD"" """ & MnuNam & """ ) "
            Call SendCommand(CurDoc, CurCmd)
        Catch exs As Exception
            Beep()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' True when the name holds text.
    ''' </summary>
    Private Function ToBool(ByVal ChkStr As String) As Boolean
        Return GenStrings.IsValid(ChkStr)
    End Function
    Private Function ActvDoc() As Autodesk.AutoCAD.ApplicationServices.Document
        Return Application.DocumentManager.MdiActiveDocument
    End Function
    ''' <summary>
    ''' Sends the command that loads the menu group file to the active document, and returns it.
    ''' </summary>
    Private Function CuiLoad(ByVal FilNam As String) As String
        ' Backslashes become forward slashes because a backslash starts an escape inside an
        ' AutoLISP string.
        Dim CurCmd As String = "(command ""_.CUILOAD"" """ & FilNam.Replace("\", "/") & """ ) "
        Call SendCommand(ActvDoc(), CurCmd)
        Return CurCmd
    End Function
    Private Sub SendCommand(ByVal CurDoc As Autodesk.AutoCAD.ApplicationServices.Document, ByVal CurCmd As String)
        ' Queues the text to run when AutoCAD is idle. It activates the document, does not wrap up
        ' an inactive one and does not echo.
        CurDoc.SendStringToExecute(CurCmd, True, False, False)
    End Sub
End Module
